''' <summary>
''' One row of the file list: column 0 the status image, 1 the file name, 2 the size.
''' </summary>
Public Class lvItem
    Inherits ListViewItem

    Private m_file_info As IO.FileInfo
    Private m_status As enumConvertedStatus = enumConvertedStatus.None

    Public Sub New(file As String)
        ' Three cells are created here because the FileInfo setter writes SubItems(2).
        MyBase.New(New String() {"", IO.Path.GetFileName(file), ""})
        FileName = file
        FileInfo = New IO.FileInfo(file)
        ' Setting Wait through the property shows image 2 at once.
        Status = enumConvertedStatus.Wait
    End Sub

    Public ReadOnly Property FileName As String

    Public Property FileInfo As IO.FileInfo
        Get
            Return m_file_info
        End Get
        Set(value As IO.FileInfo)
            m_file_info = value
            ' Exists and Length come from the FileInfo's cached state; a missing file shows an
            ' empty size.
            SubItems(2).Text = If(value.Exists, FormatSize(value.Length), "")
        End Set
    End Property

    ''' <summary>
    ''' Shows the ImageList1 image of the status; safe to set from the convert worker.
    ''' </summary>
    Public Property Status As enumConvertedStatus
        Get
            Return m_status
        End Get
        Set(value As enumConvertedStatus)
            m_status = value
            Dim index As Integer
            ' These are indexes into the ListView's image list: 0 for Failed, 1 for Success, 3 for
            ' Converting, and 2 for Wait and any other status.
            Select Case value
                Case enumConvertedStatus.Failed : index = 0
                Case enumConvertedStatus.Success : index = 1
                Case enumConvertedStatus.Converting : index = 3
                Case Else : index = 2
            End Select
            ' Before the item is added to a ListView there is no control to invoke on, so the
            ' index is set directly; Invoke waits for the UI thread to apply it.
            If ListView IsNot Nothing AndAlso ListView.InvokeRequired Then
                ListView.Invoke(Sub() ImageIndex = index)
            Else
                ImageIndex = index
            End If
        End Set
    End Property

    Private Shared Function FormatSize(length As Long) As String
        ' For example, 1536 gives "1.5 KB" and 5242880 gives "5.00 MB"; the / operator divides as
        ' Double.
        If length < 1024 Then Return length & " B"
        If length < 1024 * 1024 Then Return (length / 1024).ToString("0.0") & " KB"
        Return (length / 1024 / 1024).ToString("0.00") & " MB"
    End Function
End Class
