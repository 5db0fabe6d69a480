' Stand-in for the MW6 DataMatrix SDK, which no registry here serves: only the members that Form1
' calls. The symbol comes from ZXing.Net (DataMatrixSymbol.vb).
Namespace MW6.SDK.DataMatrix
    Public Class DataMatrixNet
        ''' <summary>Pixels a module at the actual size.</summary>
        Private Const ModuleSize As Integer = 4
        Private Size As Size

        Public Property Data As String

        ''' <summary>Rows and columns of modules in the symbol.</summary>
        Public Sub GetActualRC(ByRef rows As Integer, ByRef columns As Integer)
            Dim symbol = DataMatrixSymbol.Encode(Data)
            rows = symbol.Height
            columns = symbol.Width
        End Sub

        ''' <summary>
        ''' Pixels the symbol takes with its quiet zone, ModuleSize a module. This stand-in measures
        ''' in pixels only, so the unit flag and the device are not read.
        ''' </summary>
        Public Sub GetActualSize(pixels As Boolean, device As Object, ByRef width As Integer, ByRef height As Integer)
            Dim rows, columns As Integer
            GetActualRC(rows, columns)
            width = (columns + 2) * ModuleSize
            height = (rows + 2) * ModuleSize
        End Sub

        ''' <summary>The size in pixels of the image that SaveAsMemory writes.</summary>
        Public Sub SetSize(width As Integer, height As Integer)
            Size = New Size(width, height)
        End Sub

        ''' <summary>Writes the image, at the size that SetSize gave, into stream.</summary>
        Public Sub SaveAsMemory(stream As IO.Stream, format As Imaging.ImageFormat)
            DataMatrixSymbol.Draw(DataMatrixSymbol.Encode(Data), Size.Width, Size.Height).Save(stream, format)
        End Sub
    End Class
End Namespace
