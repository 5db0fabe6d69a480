' Stand-in for the Fath BarcodeX library, which no registry here serves: only the members that
' Form1 calls. The symbol comes from ZXing.Net (DataMatrixSymbol.vb).
Namespace Fath
    Public Enum bcType
        enmDataMatrix
    End Enum

    Public Class BarcodeX
        Public Property Symbology As bcType
        Public Property Data As String

        ''' <summary>Pixels in height at one pixel a module, quiet zone included.</summary>
        Public Function GetMinimalHeight() As Integer
            Return DataMatrixSymbol.Encode(Data).Height + 2
        End Function

        ''' <summary>Pixels in width at one pixel a module, quiet zone included.</summary>
        Public Function GetMinimalWidth() As Integer
            Return DataMatrixSymbol.Encode(Data).Width + 2
        End Function

        Public Function Image(height As Integer, width As Integer) As Bitmap
            Return DataMatrixSymbol.Draw(DataMatrixSymbol.Encode(Data), width, height)
        End Function
    End Class
End Namespace
