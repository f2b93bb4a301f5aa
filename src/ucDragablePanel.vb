' A panel that accepts dropped files, keeps those whose lower-cased extension appears in
' Config.AllowedDragFileExtensions, and raises OnDragFiles with the matching paths. OnDragEnter
' offers the link effect when file-drop data is present, and OnDragDrop does the filtering.
Imports Zenvitor.CommUtilities

Public Class ucDragablePanel
    Inherits Panel

    Public Sub New()
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        AllowDrop = True
    End Sub

    Public Shadows Event OnDragFiles(sender As Object, e As List(Of String))

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

    Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
        MyBase.OnResize(eventargs)
    End Sub

    Protected Overrides Sub OnDragDrop(drgevent As DragEventArgs)
        MyBase.OnDragDrop(drgevent)

        Try
            Dim allowed_files = New List(Of String)

            ' Any exception here is swallowed, for example from data with no file list, so a
            ' failed drop raises nothing.
            For Each f As String In CType(drgevent.Data.GetData(DataFormats.FileDrop), String())

                If Utils.InArray(IO.Path.GetExtension(f).ToLower, Config.AllowedDragFileExtensions) Then
                    allowed_files.Add(f)
                End If

            Next

            ' The event is not raised when every dropped file is filtered out.
            If allowed_files.Count > 0 Then
                RaiseEvent OnDragFiles(Me, allowed_files)
            End If
        Catch ee As Exception

        End Try
    End Sub

    Protected Overrides Sub OnDragEnter(drgevent As DragEventArgs)
        MyBase.OnDragEnter(drgevent)

        Try
            ' Unless Effect is set here, the drop is refused and OnDragDrop does not run.
            If drgevent.Data.GetDataPresent(DataFormats.FileDrop, True) Then
                drgevent.Effect = DragDropEffects.Link
            End If
        Catch e As Exception

        End Try
    End Sub

End Class
