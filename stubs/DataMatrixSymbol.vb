' Shared by the five barcode library stand-ins in this folder: ZXing.Net encodes the DataMatrix
' symbol, and this module draws it, so each stand-in returns a real barcode of its text.
Imports ZXing
Imports ZXing.Common
Imports ZXing.Datamatrix

Friend Module DataMatrixSymbol
    ''' <summary>
    ''' The modules of the smallest square DataMatrix symbol that holds text, one bit a module.
    ''' </summary>
    Function Encode(text As String) As BitMatrix
        Return New DataMatrixWriter().encode(text, BarcodeFormat.DATA_MATRIX, 0, 0)
    End Function

    ''' <summary>The symbol of text, moduleWidth × moduleHeight pixels a module.</summary>
    Function Draw(text As String, moduleWidth As Integer, moduleHeight As Integer) As Bitmap
        Dim symbol = Encode(text)
        Return Draw(symbol, (symbol.Width + 2) * moduleWidth, (symbol.Height + 2) * moduleHeight)
    End Function

    ''' <summary>
    ''' Draws symbol black on white into a width × height bitmap, with a quiet zone of one module
    ''' around it and each module as large as fits, centred.
    ''' </summary>
    Function Draw(symbol As BitMatrix, width As Integer, height As Integer) As Bitmap
        Dim moduleWidth = Math.Max(1, width \ (symbol.Width + 2))
        Dim moduleHeight = Math.Max(1, height \ (symbol.Height + 2))
        Dim left = (width - moduleWidth * symbol.Width) \ 2
        Dim top = (height - moduleHeight * symbol.Height) \ 2
        Dim image As New Bitmap(width, height)
        Using g = Graphics.FromImage(image)
            g.Clear(Color.White)
            For y = 0 To symbol.Height - 1
                For x = 0 To symbol.Width - 1
                    If symbol(x, y) Then g.FillRectangle(Brushes.Black, left + x * moduleWidth, top + y * moduleHeight, moduleWidth, moduleHeight)
                Next
            Next
        End Using
        Return image
    End Function
End Module
