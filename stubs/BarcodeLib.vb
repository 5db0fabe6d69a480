' Stand-in for the DataMatrix class of the BarcodeLib.Barcode SDK, which no registry here serves:
' only the members that Form1 calls. The symbol comes from ZXing.Net (DataMatrixSymbol.vb).
Namespace BarcodeLib.Barcode
    Public Class DataMatrix
        ''' <summary>Pixels a module.</summary>
        Private Const ModuleSize As Integer = 3

        Public Property Data As String

        Public Function drawBarcode() As Bitmap
            Return DataMatrixSymbol.Draw(Data, ModuleSize, ModuleSize)
        End Function
    End Class
End Namespace
