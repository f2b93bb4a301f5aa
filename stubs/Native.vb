' Plain stand-ins for the maker's native parts (Zenvitor.CommUtilities.Native): the shared native
' module, the sign-in and purchase service (Passport) and the unlimited-licence check. No service
' stands behind them: nobody is signed in, nothing is paid, and the licence check always refuses.

Namespace Native

    Public Class CommAppInfo
        Public Property AppID As CommProduct.enumProductID
        Public Property Name As String
        Public Property LocalizedName As String
        Public Property AppType As String
        Public Property AppVersion As String
        Public Property Language As String
        Public Property CommGuid As String
        Public Property UseMutilLogin As Boolean
    End Class

    Public Class CommProductInfo
        Public Property HomeUrl As String
        Public Property ProductUrl As String
        Public Property ForumUrl As String
        Public Property FAQUrl As String
        Public Property SupportUrl As String
        Public Property StoreUrl As String
    End Class

    Public Class CommWindowInfo
        Public Property Icon As Icon
    End Class

    ''' <summary>
    ''' Keeps what the program hands over; there is no native module to pass it to.
    ''' </summary>
    Public Class CommNative
        Public Shared Property AppInfo As CommAppInfo
        Public Shared Property ProductInfo As CommProductInfo
        Public Shared Property WindowInfo As CommWindowInfo
        Public Shared Property Language As String

        Public Shared Sub Init(app As CommAppInfo, product As CommProductInfo, window As CommWindowInfo)
            AppInfo = app
            ProductInfo = product
            WindowInfo = window
        End Sub

        Public Shared Sub UpdateProductInfo(product As CommProductInfo, language As String, name As String)
            ProductInfo = product
            If AppInfo IsNot Nothing Then AppInfo.LocalizedName = name
        End Sub

        Public Shared Sub UpdateLanguage(language As String)
            CommNative.Language = language
        End Sub

        Public Shared Sub Dispose()
            AppInfo = Nothing
            ProductInfo = Nothing
            WindowInfo = Nothing
        End Sub
    End Class

End Namespace

Namespace Native.Passport

    ''' <summary>
    ''' One benefit of the paid edition and the limit the unpaid one has instead.
    ''' </summary>
    Public Class Limited
        Public Property Benefit As String
        Public Property Limit As String

        Public Sub New(benefit As String, limit As String)
            Me.Benefit = benefit
            Me.Limit = limit
        End Sub
    End Class

    ''' <summary>
    ''' Sign-in and purchase stand-in: never signed in, never paid. Its windows are plain
    ''' non-modal notes.
    ''' </summary>
    Public Class Passport
        Private Shared m_owner As IntPtr = IntPtr.Zero
        Private m_limited As New List(Of Limited)

        Public Shared ReadOnly Property Instance As New Passport()

        ''' <summary>
        ''' False: nothing is paid. Only a test's own call sets it.
        ''' </summary>
        Public Property IsActive As Boolean = False

        Public Shared Sub UIInit(owner As IntPtr)
            m_owner = owner
        End Sub

        Public Sub ShowAccountWindow()
            ShowWindow("Account", "Not signed in.")
        End Sub

        Public Sub ShowInternalPurchaseWindow(page As Integer)
            ShowWindow("Purchase", "Not purchased.")
        End Sub

        Public Sub InitLimited(list As List(Of Limited))
            m_limited = list
        End Sub

        Public Sub ShowLimitedWindow()
            ShowWindow("Limits", String.Join(vbCrLf, m_limited.Select(Function(l) l.Benefit & vbCrLf & "    " & l.Limit)))
        End Sub

        Private Sub ShowWindow(title As String, text As String)
            Dim window = New Form() With {.Text = title, .StartPosition = FormStartPosition.CenterParent, .AutoSize = True}
            window.Controls.Add(New Label() With {.Text = text, .AutoSize = True, .Padding = New Padding(20)})
            window.Show(Control.FromHandle(m_owner))
        End Sub
    End Class

End Namespace

Namespace Native.Unlimited

    ''' <summary>
    ''' Licence check of the unlimited edition: it always refuses, so the program keeps its own
    ''' language and type.
    ''' </summary>
    Public Class NativeUnlimited
        Public Shared ReadOnly Property LaunchedByUnlimited As Boolean = False
        Public Shared ReadOnly Property AuthorizedAppLanguage As String = Nothing
        Public Shared ReadOnly Property AuthorizedAppType As String = Nothing

        Public Shared Sub AuthorizeCheck()
            ' No licence server here: nothing is authorised.
        End Sub
    End Class

End Namespace
