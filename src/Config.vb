Imports Zenvitor.CommUtilities

''' <summary>
''' Program settings. Stored values live in My.Settings and are saved in each setter, since
''' frmMain ends the process on close and nothing is saved on exit.
''' </summary>
Public Class Config

#Region "Stored settings"

    ''' <summary>
    ''' Raised when AppLanguage takes a new value.
    ''' </summary>
    Public Shared Event OnLanguageChanged()

    Public Shared Property AppLanguage As String
        Get
            Return My.Settings.AppLanguage
        End Get
        Set(value As String)
            If value = My.Settings.AppLanguage Then Return
            My.Settings.AppLanguage = value
            My.Settings.Save()
            RaiseEvent OnLanguageChanged()
        End Set
    End Property

    ''' <summary>
    ''' "free" or "pro".
    ''' </summary>
    Public Shared Property AppType As String
        Get
            Return My.Settings.AppType
        End Get
        Set(value As String)
            My.Settings.AppType = value
            My.Settings.Save()
        End Set
    End Property

    Public Shared Property ConvertKeepExif As Boolean
        Get
            Return My.Settings.ConvertKeepExif
        End Get
        Set(value As Boolean)
            My.Settings.ConvertKeepExif = value
            My.Settings.Save()
        End Set
    End Property

    ''' <summary>
    ''' JPEG quality, 10 to 100.
    ''' </summary>
    Public Shared Property ConvertQuality As Integer
        Get
            Return My.Settings.ConvertQuality
        End Get
        Set(value As Integer)
            My.Settings.ConvertQuality = value
            My.Settings.Save()
        End Set
    End Property

    ''' <summary>
    ''' Where the JPEG files go; by default a folder under the user's pictures (or documents).
    ''' </summary>
    Public Shared Property ConvertOutputFolder As String
        Get
            If Not String.IsNullOrEmpty(My.Settings.ConvertOutputFolder) Then Return My.Settings.ConvertOutputFolder
            Dim parent = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
            If String.IsNullOrEmpty(parent) Then parent = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            Return IO.Path.Combine(parent, "HeicConverter")
        End Get
        Set(value As String)
            My.Settings.ConvertOutputFolder = value
            My.Settings.Save()
        End Set
    End Property

    ''' <summary>
    ''' The folder last searched with Open folder.
    ''' </summary>
    Public Shared Property ConvertSelectedFolder As String
        Get
            Return My.Settings.ConvertSelectedFolder
        End Get
        Set(value As String)
            My.Settings.ConvertSelectedFolder = value
            My.Settings.Save()
        End Set
    End Property

#End Region

#Region "Fixed values"

    Public Shared ReadOnly Property IsProVersion As Boolean
        Get
            Return String.Equals(AppType, "pro", StringComparison.OrdinalIgnoreCase)
        End Get
    End Property

    Public Shared ReadOnly Property AppVersion As String
        Get
            Return GetType(Config).Assembly.GetName().Version.ToString()
        End Get
    End Property

    Public Shared ReadOnly Property AppInfo As CommProduct.CommProductInfo
        Get
            Return CommProduct.GetProductInfo(CommProduct.enumProductID.ZENVITOR_HEIC_CONVERTER, AppLanguage, AppType)
        End Get
    End Property

    ''' <summary>
    ''' The program's log, written by Logger.Log.
    ''' </summary>
    Public Shared ReadOnly Property LogFile As String
        Get
            Return IO.Path.Combine(Application.LocalUserAppDataPath, "log.txt")
        End Get
    End Property

    Public Shared ReadOnly Property AppTempDir As String
        Get
            Return IO.Path.Combine(IO.Path.GetTempPath(), "HeicConverter")
        End Get
    End Property

    Public Shared ReadOnly Property AllowedDragFileExtensions As String() = {".heic", ".heif"}

    Public Shared ReadOnly Property OpenFileDialogFilter As String = "HEIC (*.heic;*.heif)|*.heic;*.heif;*.HEIC;*.HEIF"

    Public Shared ReadOnly Property GetFilesSearchPattern As String = "*.heic;*.heif"

    Public Shared ReadOnly Property MarginWindow As Integer
        Get
            Return DpiHelper.GetScaledValue(10)
        End Get
    End Property

    Public Shared ReadOnly Property MarginControl As Integer
        Get
            Return DpiHelper.GetScaledValue(5)
        End Get
    End Property

    ''' <summary>
    ''' Name of the sharing site in the Share menu text.
    ''' </summary>
    Public Shared ReadOnly Property UploadWebsite As String = "Screenshot"

#End Region

End Class
