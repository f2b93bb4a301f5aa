' Replacement of Zenvitor.CommUtilities.CommInfo and its info classes: what the program tells the
' maker's shared parts about its window, itself and its pages.

Public Enum enumAppActivateType
    EMBED
    LOCAL
End Enum

Public Class CommWindowInfo
    Public Property Handle As IntPtr
    Public Property Icon As Icon

    ''' <summary>
    ''' Bounds of the window behind Handle, or the primary screen's working area without one.
    ''' </summary>
    Public ReadOnly Property Rectangle As Rectangle
        Get
            Dim window = Control.FromHandle(Handle)
            Return If(window Is Nothing, Screen.PrimaryScreen.WorkingArea, window.Bounds)
        End Get
    End Property
End Class

Public Class CommAppInfo
    ''' <summary>
    ''' One identity for the whole run, shared by every CommAppInfo the program builds.
    ''' </summary>
    Private Shared ReadOnly m_guid As String = System.Guid.NewGuid().ToString()

    Public Property AppID As CommProduct.enumProductID
    Public Property AppType As String
    Public Property Version As String
    Public Property Language As String
    Public Property ActivateType As enumAppActivateType

    Public ReadOnly Property GUID As String
        Get
            Return m_guid
        End Get
    End Property
End Class

Public Class CommUrlInfo
    Public Property Home As String
    Public Property Order As String
    Public Property Renew As String
    Public Property Forum As String
    Public Property FAQ As String
    Public Property Support As String
End Class

Public Class CommInfo
    Public Shared Property WindowInfo As New CommWindowInfo()
    Public Shared Property AppInfo As New CommAppInfo()
    Public Shared Property UrlInfo As New CommUrlInfo()

    Public Shared Sub Init(window As CommWindowInfo, app As CommAppInfo, url As CommUrlInfo)
        WindowInfo = window
        AppInfo = app
        UrlInfo = url
    End Sub
End Class
