' Replacement of Zenvitor.CommUtilities.Lang and LangInfo, the maker's language module: reads the
' language files (Lang/<LanguageName>.xml, one <Item name="Key">Text</Item> a line) beside the
' program.

''' <summary>
''' One language file of the Lang folder.
''' </summary>
Public Class LangInfo
    Public Property LanguageName As String
    Public Property DisplayName As String
    ''' <summary>
    ''' Flag images; no art ships with the files, so both stay Nothing.
    ''' </summary>
    Public Property Image As Image
    Public Property Image2x As Image
    Friend Property Texts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
End Class

Public Class Lang
    Private Const DefaultLanguage As String = "English"
    Private Shared m_infos As New List(Of LangInfo)
    Private Shared m_current As LangInfo = Nothing

    Public Shared ReadOnly Property LangInfos As List(Of LangInfo)
        Get
            Return m_infos
        End Get
    End Property

    ''' <summary>
    ''' Loads every language file of the Lang folder beside the program.
    ''' </summary>
    Public Shared Sub Init()
        m_infos = New List(Of LangInfo)
        Dim dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Lang")
        For Each file In Directory.GetFiles(dir, "*.xml").OrderBy(Function(f) f)
            Try
                Dim root = XDocument.Load(file).Root
                Dim info = New LangInfo With {.LanguageName = Path.GetFileNameWithoutExtension(file)}
                info.DisplayName = If(root.Attribute("display")?.Value, info.LanguageName)
                For Each item In root.Descendants("Item")
                    info.Texts(item.Attribute("name").Value) = item.Value
                Next
                m_infos.Add(info)
            Catch ex As Exception
                Logger.Log.e(ex)
            End Try
        Next
        m_current = FindInfo(DefaultLanguage)
    End Sub

    ''' <summary>
    ''' The language the texts come in; an unknown name keeps English.
    ''' </summary>
    Public Shared Property CurrentLanguageName As String
        Get
            Return If(m_current Is Nothing, DefaultLanguage, m_current.LanguageName)
        End Get
        Set(value As String)
            m_current = If(FindInfo(value), FindInfo(DefaultLanguage))
        End Set
    End Property

    ''' <summary>
    ''' The text of the key in the current language. unescape turns "\n" into a line break;
    ''' useDefault takes the English text when the current language lacks the key. A key found
    ''' nowhere comes back as it is.
    ''' </summary>
    Public Shared Function [Get](key As String, Optional unescape As Boolean = True, Optional useDefault As Boolean = True) As String
        Dim text As String = Nothing
        If m_current Is Nothing OrElse Not m_current.Texts.TryGetValue(key, text) Then
            Dim fallback = If(useDefault, FindInfo(DefaultLanguage), Nothing)
            If fallback Is Nothing OrElse Not fallback.Texts.TryGetValue(key, text) Then Return key
        End If
        Return If(unescape, text.Replace("\n", vbCrLf), text)
    End Function

    ''' <summary>
    ''' Texts shared by the maker's programs; they live in the same files.
    ''' </summary>
    Public Shared Function GetComm(key As String) As String
        Return [Get](key)
    End Function

    Public Shared Function IsCurrentLanguageChinese() As Boolean
        Return CurrentLanguageName.StartsWith("Chinese", StringComparison.OrdinalIgnoreCase)
    End Function

    Private Shared Function FindInfo(name As String) As LangInfo
        Return m_infos.FirstOrDefault(Function(i) String.Equals(i.LanguageName, name, StringComparison.OrdinalIgnoreCase))
    End Function
End Class
