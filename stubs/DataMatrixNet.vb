' Stand-in for the DataMatrix.net library, which no registry here serves: only the members that
' Form1 calls. The symbol comes from ZXing.Net (DataMatrixSymbol.vb).
Namespace DataMatrix.net
    Public Enum DmtxSymbolSize
        DmtxSymbol12x12
    End Enum

    Public Class DmtxImageEncoderOptions
        ''' <summary>Pixels a module.</summary>
        Public Property ModuleSize As Integer = 5
        Public Property MarginSize As Integer = 1
        Public Property BackColor As Color = Color.White
        Public Property ForeColor As Color = Color.Black
        Public Property SizeIdx As DmtxSymbolSize
    End Class

    Public Class DmtxImageEncoder
        ''' <summary>
        ''' The symbol of text drawn with the default options: the smallest square symbol that
        ''' holds it, ModuleSize pixels a module, with one module of quiet zone.
        ''' </summary>
        Public Function EncodeImage(text As String) As Bitmap
            Dim options As New DmtxImageEncoderOptions()
            Return DataMatrixSymbol.Draw(text, options.ModuleSize, options.ModuleSize)
        End Function
    End Class
End Namespace
