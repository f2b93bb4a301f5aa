' Replacement of Zenvitor.CommUtilities.CommProduct, the maker's product table: names and pages of
' the two products the program refers to, under .example hosts.

Public Class CommProduct
    Public Enum enumProductID
        ZENVITOR_HEIC_CONVERTER = 1
        ZENVITOR_MOBILE_PHOTO_EDITOR = 2
    End Enum

    Public Class CommProductInfo
        Public Property ID As enumProductID
        Public Property Name As String
        Public Property HomeUrl As String
        Public Property ProductUrl As String
        Public Property ForumUrl As String
        Public Property FAQUrl As String
        Public Property SupportUrl As String
        Public Property StoreUrl As String
    End Class

    ''' <summary>
    ''' Short name of the product, used in its addresses.
    ''' </summary>
    Public Shared Function GetProductIdentify(id As enumProductID) As String
        Return If(id = enumProductID.ZENVITOR_HEIC_CONVERTER, "heic-converter", "mobile-photo-editor")
    End Function

    ''' <summary>
    ''' Name and pages of the product in the language; type "pro" names the paid edition.
    ''' </summary>
    Public Shared Function GetProductInfo(id As enumProductID, language As String, Optional type As String = "free") As CommProductInfo
        Dim chinese = language IsNot Nothing AndAlso language.StartsWith("Chinese", StringComparison.OrdinalIgnoreCase)
        Dim pro = String.Equals(type, "pro", StringComparison.OrdinalIgnoreCase)
        Dim name As String
        If id = enumProductID.ZENVITOR_HEIC_CONVERTER Then
            name = If(chinese, If(pro, "Zenvitor HEIC转换器专业版", "Zenvitor 免费HEIC转换器"), If(pro, "Zenvitor HEIC Converter Pro", "Zenvitor Free HEIC Converter"))
        Else
            name = If(chinese, "Zenvitor 手机照片编辑器", "Zenvitor Mobile Photo Editor")
        End If
        Dim home = If(chinese, "https://www.zenvitor-cn.example/", "https://www.zenvitor.example/")
        Dim identify = GetProductIdentify(id)
        Return New CommProductInfo With {
            .ID = id,
            .Name = name,
            .HomeUrl = home,
            .ProductUrl = home & identify & "/",
            .ForumUrl = home & "forum/",
            .FAQUrl = home & identify & "/faq/",
            .SupportUrl = home & "support/",
            .StoreUrl = home & "store/" & identify & "/"
        }
    End Function
End Class
