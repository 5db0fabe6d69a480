' Stand-in for the KeepAutomation barcode library, which no registry here serves: only the members
' that Form1 calls. The symbol comes from ZXing.Net (DataMatrixSymbol.vb).
Namespace KeepAutomation.Barcode
    Public Enum Symbology
        DataMatrix
    End Enum
End Namespace

Namespace KeepAutomation.Barcode.Bean
    Public Class BarCode
        Public Property Symbology As KeepAutomation.Barcode.Symbology
        Public Property CodeToEncode As String
        ''' <summary>Width of a module in pixels.</summary>
        Public Property X As Integer = 1
        ''' <summary>Height of a module in pixels.</summary>
        Public Property Y As Integer = 1

        Public Function generateBarcodeToBitmap() As Bitmap
            Return DataMatrixSymbol.Draw(CodeToEncode, X, Y)
        End Function

        Public Sub generateBarcodeToImageFile(fileName As String)
            generateBarcodeToBitmap().Save(fileName, Imaging.ImageFormat.Png)
        End Sub
    End Class
End Namespace
