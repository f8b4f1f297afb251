''' <summary>
''' The watermark, security and Bates settings that the profile editors write to .wprofile,
''' .sprofile and .bprofile files and that the converter applies to each PDF. The enum values are
''' stored in the profiles, so they must not change; the second names of each value are the
''' spellings the converter uses.
''' </summary>
Public Module mSecurityWatermark

    Public Enum enWatermarkType
        None = 0
        Text = 1
        Image = 2
        eWmtText = Text
        eWmtImage = Image
        enImage = Image
    End Enum

    Public Enum enBatesPlacement
        TopLeft = 0
        TopCenter = 1
        TopRight = 2
        BottomLeft = 3
        BottomCenter = 4
        BottomRight = 5
        enTopLeft = TopLeft
        enTopMid = TopCenter
        enTopRight = TopRight
        enBottomLeft = BottomLeft
        enBottomMid = BottomCenter
        enBottomRight = BottomRight
    End Enum

    Public Structure sPDFWatermark
        Public WatermarkType As enWatermarkType
        Public WatermarkImagePath As String
        Public watermarkText() As String
        Public FontName As String
        Public blnBold As Boolean
        Public blnItalics As Boolean
        Public watermarkFontSize As Single
        Public watermarkFontColor As GemBox.Pdf.Content.PdfColor
        ''' <summary>Index 0 to 12 of the colour list of frmWatermark.</summary>
        Public intFontColor As Integer
        Public watermarkRotation As Single
        ''' <summary>Opacity in percent, 1 to 99.</summary>
        Public watermarkFontOpacity As Single
    End Structure

    Public Structure sPDFSecurity
        Public blnOpenPassword As Boolean
        Public strOpenPassword As String
        Public blnPermissionsPassword As Boolean
        Public strPermissionsPassword As String
        Public blnAllowPrinting As Boolean
        Public blnAllowQualityPrint As Boolean
        Public blnAllowChanges As Boolean
        Public blnAllowCopy As Boolean
        Public blnAllowAnnotation As Boolean
        Public blnAllowAssembly As Boolean
        Public blnAllowAccessibility As Boolean
        Public blnAllowFormFilling As Boolean
    End Structure

    Public Structure sPDFBates
        Public batesDigits As Integer
        Public batesStartAt As Integer
        Public batesPrefix As String
        Public batesSuffix As String
        Public FontName As String
        Public batesFontSize As Single
        Public batesPlacement As enBatesPlacement
        ''' <summary>
        ''' The profile's file name without extension; it is not stored in the profile. The counter
        ''' of the profile is kept in the registry value "BATES_" and this name.
        ''' </summary>
        Public BatesTemplateName As String
    End Structure
End Module
