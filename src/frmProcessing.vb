' Shows a fixed-size progress dialog and can run caller-supplied work in the background. OnLoad
' starts a BackgroundWorker only when a callback was set through SetProcessCallback beforehand,
' and the worker passes the form itself to that callback. The callback reports back through
' Description, which is marshalled to the UI thread, and through Progress, within limits set by
' SetProgressBarRange.
Imports Zenvitor.CommUtilities
Imports System.ComponentModel

Public Class frmProcessing
    Public Property Description() As String
        Get
            Return txtDesc.Text
        End Get
        Set(ByVal value As String)
            ' Text set before the form and text box exist is dropped; Invoke blocks the caller
            ' until the UI thread applies it.
            If Me.Created AndAlso txtDesc.Created Then
                Me.Invoke(Sub()
                              txtDesc.Text = value
                          End Sub)
            End If
        End Set
    End Property

    Public Property Progress() As Integer
        Get
            Return progressBar.Value
        End Get
        Set(ByVal value As Integer)
            ' Values outside the range from SetProgressBarRange make the ProgressBar throw.
            progressBar.Value = value
        End Set
    End Property

    Public Sub SetProcessCallback(callback As ProcessCallbackDelegate)
        ' OnLoad starts the worker only if this was set beforehand.
        Me.m_ProcessCallback = callback
    End Sub

    Public Sub SetProgressBarRange(min As Integer, max As Integer)
        progressBar.Style = ProgressBarStyle.Continuous
        progressBar.Minimum = min
        progressBar.Maximum = max
    End Sub

    Public Sub New()
        Me.InitializeComponent()

        Me.Font = Fonts.Font12

        ' Scaled for DPI; OnLoad later replaces the height.
        Dim minSize As Size = DpiHelper.GetScaledSize(New Size(630, 180))
        Me.MinimumSize = minSize
        Me.Size = minSize
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        Me.Icon = My.Resources.icon
        Me.btnCancel.Text = Lang.Get("Cancel", False, False)
        Me.progressBar.Height = DpiHelper.GetScaledValue(30, DpiHelper.ScaleXY.XY)
        Me.progressBar.Left = Config.MarginWindow * 2
        Me.progressBar.Top = Config.MarginWindow * 2
        ' With margin M, the bar sits 2M in from each side, so its width is the client width minus
        ' 4M.
        Me.progressBar.Width = Me.ClientSize.Width - Config.MarginWindow * 4
        txtDesc.Left = progressBar.Left
        txtDesc.Width = progressBar.Width
        txtDesc.Top = progressBar.Bottom + Config.MarginWindow * 2
        Me.btnCancel.Left = Me.ClientSize.Width - Me.btnCancel.Width - Config.MarginWindow * 2
        Me.btnCancel.Top = Me.ClientSize.Height - Me.btnCancel.Height - Config.MarginWindow * 2
        Me.Height = Me.txtDesc.Bottom + Me.btnCancel.Height + Config.MarginWindow * 6
        Me.MinimumSize = Me.Size
        Me.MaximumSize = Me.Size
        ' Manual start position lets the centered Location below take effect.
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = Utils.GetCenterLocationInRectangle(Me.Size, CommInfo.WindowInfo.Rectangle)
        AddHandler Me.btnCancel.Click, AddressOf OnCancelClick
        If m_ProcessCallback IsNot Nothing Then
            m_BackgroundWorker = New BackgroundWorker()
            AddHandler m_BackgroundWorker.DoWork, AddressOf OnBackgroundWork
            Me.m_BackgroundWorker.RunWorkerAsync()
        End If
    End Sub

    Private Sub OnCancelClick()
        Me.Close()
    End Sub

    Private m_ProcessCallback As ProcessCallbackDelegate = Nothing
    Private m_BackgroundWorker As BackgroundWorker

    Private Sub OnBackgroundWork()
        ' Runs on the worker thread.
        Me.m_ProcessCallback.Invoke(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnClosing(e As CancelEventArgs)
        MyBase.OnClosing(e)
        ' Moves the window far above the visible area as it closes.
        Me.Top = Integer.MinValue
    End Sub
End Class
