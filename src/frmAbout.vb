Imports Zenvitor.CommUtilities

''' <summary>
''' About box: product name, version and product page.
''' </summary>
Public Class frmAbout

    Public Sub New(owner As Form)
        InitializeComponent()
        ' Setting Owner keeps the box above the window that opened it.
        Me.Owner = owner
        Me.Font = Fonts.Font12
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        Me.Icon = My.Resources.icon
        ' The texts are read on each load, so the box shows the language that is current when it
        ' opens.
        Me.Text = Lang.Get("About")
        lblName.Text = Config.AppInfo.Name
        lblVersion.Text = String.Format("{0}: {1}", Lang.Get("Version"), Config.AppVersion)
        lnkProduct.Text = Config.AppInfo.ProductUrl
        btnClose.Text = Lang.Get("Close")
        ' The address is read again at click time.
        AddHandler lnkProduct.LinkClicked, Sub() Utils.OpenFile(Config.AppInfo.ProductUrl)
        AddHandler btnClose.Click, Sub() Me.Close()
    End Sub
End Class
