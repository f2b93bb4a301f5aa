Imports Zenvitor.CommUtilities

''' <summary>
''' Properties of one file of the list.
''' </summary>
Public Class frmFileInfo
    Private ReadOnly m_filename As String

    Public Sub New(fileName As String, fileInfo As IO.FileInfo)
        InitializeComponent()
        ' The name row shows this path, while the location, size and times come from FileInfo,
        ' which callers can replace.
        m_filename = fileName
        Me.FileInfo = fileInfo
        Me.Font = Fonts.Font12
    End Sub

    ''' <summary>
    ''' The file's info, read again when the window opens.
    ''' </summary>
    Public Property FileInfo As IO.FileInfo

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        Me.Icon = My.Resources.icon
        Me.Text = Lang.Get("FileInfo")
        btnClose.Text = Lang.Get("Close")
        AddHandler btnClose.Click, Sub() Me.Close()

        ' A FileInfo keeps what it read when it was made, so Refresh gets the current size and
        ' times.
        FileInfo.Refresh()
        lvProperties.Columns.Add("", 120)
        ' The second column takes the width left after the 120-pixel first one, less 5.
        lvProperties.Columns.Add("", lvProperties.ClientSize.Width - 125)
        lvProperties.Items.Add(Lang.GetComm("FileName")).SubItems.Add(IO.Path.GetFileName(m_filename))
        lvProperties.Items.Add(Lang.Get("Location")).SubItems.Add(FileInfo.DirectoryName)
        ' N0 adds group separators and no decimals, so 1234567 shows as "1,234,567 B" under an
        ' English culture.
        lvProperties.Items.Add(Lang.GetComm("Size")).SubItems.Add(String.Format("{0:N0} B", FileInfo.Length))
        lvProperties.Items.Add(Lang.Get("Created")).SubItems.Add(FileInfo.CreationTime.ToString())
        lvProperties.Items.Add(Lang.Get("Modified")).SubItems.Add(FileInfo.LastWriteTime.ToString())
    End Sub
End Class
