' Replacement of Zenvitor.CommUtilities.DpiHelper and Fonts, the maker's DPI and font helpers.
Imports System.Runtime.InteropServices

Public Class DpiHelper
    Public Enum ScaleXY
        X
        Y
        XY
    End Enum

    Private Shared m_factor As Single = 0

    <DllImport("user32.dll")>
    Private Shared Function SetProcessDPIAware() As Boolean
    End Function

    ''' <summary>
    ''' Asks Windows not to stretch the windows; elsewhere there is nothing to ask.
    ''' </summary>
    Public Shared Sub SetDpiAware()
        If Environment.OSVersion.Platform <> PlatformID.Unix Then SetProcessDPIAware()
    End Sub

    ''' <summary>
    ''' Screen DPI over 96.
    ''' </summary>
    Private Shared ReadOnly Property Factor As Single
        Get
            If m_factor = 0 Then
                Using g = Graphics.FromHwnd(IntPtr.Zero)
                    m_factor = g.DpiX / 96.0F
                End Using
            End If
            Return m_factor
        End Get
    End Property

    ''' <summary>
    ''' True when the screen is above 96 DPI.
    ''' </summary>
    Public Shared ReadOnly Property Scaled As Boolean
        Get
            Return Factor > 1.0F
        End Get
    End Property

    Public Shared Function GetScaledSize(size As Size) As Size
        Return New Size(GetScaledValue(size.Width), GetScaledValue(size.Height))
    End Function

    Public Shared Function GetScaledValue(value As Integer, Optional axis As ScaleXY = ScaleXY.XY) As Integer
        Return CInt(value * Factor)
    End Function
End Class

''' <summary>
''' The program's fonts, by pixel size at 96 DPI.
''' </summary>
Public Class Fonts
    Public Shared ReadOnly Property Font12 As Font = MakeFont(12, FontStyle.Regular)
    Public Shared ReadOnly Property Font14 As Font = MakeFont(14, FontStyle.Regular)
    Public Shared ReadOnly Property Font16 As Font = MakeFont(16, FontStyle.Regular)
    Public Shared ReadOnly Property Font22Bold As Font = MakeFont(22, FontStyle.Bold)

    Private Shared Function MakeFont(pixels As Integer, style As FontStyle) As Font
        Return New Font(SystemFonts.MessageBoxFont.FontFamily, DpiHelper.GetScaledValue(pixels), style, GraphicsUnit.Pixel)
    End Function
End Class
