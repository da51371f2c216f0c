' Stand-in for Windows' own run-time types Windows.UI.Color and Windows.UI.ViewManagement.UISettings,
' which exist only on Windows. GetColorValue gives this machine's accent colour: the environment
' variable ACCENT_COLOR as #RRGGBB, else Windows' default accent #0078D7.
Namespace Windows.UI

    Public Structure Color
        Public A As Byte
        Public R As Byte
        Public G As Byte
        Public B As Byte

        Public Shared Operator =(ByVal oLeft As Color, ByVal oRight As Color) As Boolean
            Return oLeft.A = oRight.A AndAlso oLeft.R = oRight.R AndAlso oLeft.G = oRight.G AndAlso oLeft.B = oRight.B
        End Operator

        Public Shared Operator <>(ByVal oLeft As Color, ByVal oRight As Color) As Boolean
            Return Not oLeft = oRight
        End Operator
    End Structure

End Namespace

Namespace Windows.UI.ViewManagement

    Public Enum UIColorType
        Accent
    End Enum

    Public Class UISettings
        Public Function GetColorValue(ByVal iType As UIColorType) As Color
            Dim sHex As String = Environment.GetEnvironmentVariable("ACCENT_COLOR")
            If String.IsNullOrEmpty(sHex) Then sHex = "#0078D7"

            Dim iRGB As Integer = Convert.ToInt32(sHex.TrimStart("#"c), 16)
            Return New Color With {.A = 255, .R = (iRGB >> 16) And 255, .G = (iRGB >> 8) And 255, .B = iRGB And 255}
        End Function
    End Class

End Namespace
