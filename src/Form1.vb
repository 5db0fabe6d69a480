' Builds a Data Matrix payload from the form's fields, renders a preview of the barcode with its
' caption in one of four layouts, and stamps a barcode-and-caption text box into the header or
' footer of each page of a new Word document made from a chosen template. Every field change and
' Form1_Load run Generate_BarcodeImage, which encodes the payload, saves the barcode picture to a
' fixed image file and redraws the preview. Button1_Click runs it again so that file is current,
' then opens Word and calls delete_Textfelder, Insert_TextFelder and ins_Barcode in that order.
' Insert_TextFelder records each new text box's name in Textboxes by page, and ins_Barcode walks
' the pages in the same order to fill those boxes. The Public_barcode fields and BarcodeFormatn
' carry the layout chosen in the preview over to the Word step.
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word.WdUnits
Imports Microsoft.Office.Interop.Word.WdGoToItem
Imports Microsoft.Office.Interop.Word.WdSeekView
Imports Microsoft.Office.Interop.Word.WdSpecialPane
Imports Microsoft.Office.Interop.Word.WdViewType
Imports System.Drawing.Graphics
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports KeepAutomation.Barcode.Bean


Public Class Form1
    ''' <summary>
    ''' Typographic points in one millimetre (72 / 25.4); callers multiply the edge length by 10
    ''' first, so that field is read as centimetres.
    ''' </summary>
    Private PointsPerMillimeter As Double = 2.8346456695
    ''' <summary>
    ''' Payload assembled by Generate_BarcodeImage and encoded by whichever library
    ''' Datamatrix_Generator_1 picks.
    ''' </summary>
    Private Barcodevalue As String
    ''' <summary>
    ''' Stays True until the end of Form1_Load, so restoring saved values into controls does not
    ''' fire a preview rebuild for each one.
    ''' </summary>
    Dim onload As Boolean = True
    ''' <summary>
    ''' Pixels subtracted from the caption's y position in the preview; only the "Own" encoder
    ''' branch sets it to 3, and nothing sets it back.
    ''' </summary>
    Private ObjPointMinus As Integer = 0

    Private Sub Form1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        cbboxFont.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        cbboxfontsize.SelectedIndex = 1

        ComboBox2.SelectedIndex = 0
        cbboxFormular.SelectedIndex = 0
        cbboxFormularNr.SelectedIndex = 0
        ComboBox2.SelectedIndex = 0
        ' The installed font names are loaded before the saved font name is assigned to the
        ' combo's text.
        BindCombo()
        cbboxFormularNr.Text = My.Settings.FormNr
        ComboBox2.SelectedIndex = My.Settings.Barcodetype
        cbboxFont.Text = My.Settings.Fontname
        cbboxfontsize.Text = My.Settings.Fontsize

        ' This ID has 22 characters. Generate_BarcodeImage and ins_Barcode both read the 16
        ' characters starting at index 6.
        txtDokumentID.Text = "OFFEDK0002014007124275"

        txtBCTop.Text = My.Settings.BCTOP
        TXTBCLeft.Text = My.Settings.BCLeft
        TXTBCWidth.Text = My.Settings.BCWidth
        TXTBCHeight.Text = My.Settings.BCHeigh
        txtbckantenlänge.Text = My.Settings.BCKante
        ' onload must be cleared before the first Generate_BarcodeImage call. AutoSizeImage
        ' returns Nothing while it is True, and the preview would then have no barcode image to
        ' lay out.
        onload = False
        Generate_BarcodeImage()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Records whether this click removed the protection, so only a document that was protected
        ' gets protection back.
        Dim Protection_off = False
        ProgressBar1.Value = 0
        ' Rebuilds the barcode image file that Insert_Datamatrix inserts and refreshes the
        ' Public_barcode fields and BarcodeFormatn, so Word gets the values currently on screen.
        Generate_BarcodeImage()
        BarcodeFormatn = ComboBox2.SelectedIndex
        ' Each click starts a new Word instance and creates a new document based on the template
        ' file; the template itself is not edited.
        objWord = CreateObject("Word.Application")
        objWord.Documents.Add(txtFormular.Text)
        docWord = objWord.ActiveDocument

        ' Header and footer shapes are added below, which needs the protection lifted first.
        If docWord.ProtectionType <> Word.WdProtectionType.wdNoProtection Then
            docWord.Unprotect("<document-password>")
            Protection_off = True
        End If
        Generate_Barcodes()
        If Protection_off Then
            ' Restores form-field-only protection with NoReset set to True, so the form fields
            ' keep their contents; any exception is swallowed so Word is still shown.
            Try
                docWord.Protect(Word.WdProtectionType.wdAllowOnlyFormFields, True, "<document-password>")
            Catch
            End Try
        End If

        ProgressBar1.Value = 100
        objWord.Visible = True
        objWord.ScreenUpdating = False
        objWord.ScreenUpdating = True
        ' Only the form's reference is dropped; the Word window stays open for the user.
        objWord = Nothing
    End Sub
    Dim WithEvents objWord As Microsoft.Office.Interop.Word.Application
    Dim WithEvents docWord As Microsoft.Office.Interop.Word.Document


    ''' <summary>
    ''' Text box names indexed by page number, slots 1 to 100; slot 0 is not written, so a document
    ''' can have at most 100 pages here.
    ''' </summary>
    Dim Textboxes(100) As String
    Dim Textboxesi As Integer

    ''' <summary>
    ''' Holds ComboBox2.SelectedIndex as a string; the numeric comparisons in insert_Textfield and
    ''' Insert_Datamatrix convert it back.
    ''' </summary>
    Dim BarcodeFormatn As String
    Dim BarcodeBeschriftung As String
    ''' <summary>
    ''' Raw text of the BC position and size fields, passed to AddTextbox as points.
    ''' </summary>
    Dim Public_barcodeleft
    Dim Public_barcodetop
    Dim Public_barcodewidth As Double
    Dim Public_barcodeheight

    Dim Tbl As Microsoft.Office.Interop.Word.Table

    ''' <summary>
    ''' The order matters: old boxes are removed first, then one box is added per page, and only
    ''' then are the boxes filled. DoEvents lets the progress bar repaint between the Word calls.
    ''' </summary>
    Private Sub Generate_Barcodes()
        ProgressBar1.Value = 10
        Application.DoEvents()
        delete_Textfelder()
        ProgressBar1.Value = 25
        Application.DoEvents()
        Insert_TextFelder()
        ProgressBar1.Value = 50
        Application.DoEvents()
        ins_Barcode()
        ProgressBar1.Value = 90
        Application.DoEvents()

    End Sub
    Private Sub Insert_TextFelder()
        Dim p
        Dim pages As Long

        Dim PageNr As String


        ' Reads the page count by scanning the built-in properties for "Number of Pages", ignoring
        ' case.
        For Each p In objWord.ActiveDocument.BuiltInDocumentProperties

            If UCase(p.Name) = "NUMBER OF PAGES" Then
                pages = p.value
            End If
        Next p
        ' insert_Textfield stores a name and advances this counter once per page, so page i's box
        ' name lands in Textboxes(i).
        Textboxesi = 1
        objWord.Selection.HomeKey(Unit:=wdStory)
        For i As Integer = 1 To pages
            ' Str$ puts a leading space before non-negative numbers, e.g. Str$(7) gives " 7"; the
            ' space is cut off so GoTo receives "7".
            PageNr = Str$(i)
            If Microsoft.VisualBasic.Left(PageNr, 1) = " " Then
                PageNr = Microsoft.VisualBasic.Right(PageNr, Len(PageNr) - 1)
            End If
            objWord.Selection.GoTo(What:=wdGoToPage, Name:=PageNr)
            insert_Textfield()
            ' Returns to the body text so the next GoTo moves through the document pages rather
            ' than the header.
            objWord.ActiveWindow.ActivePane.View.SeekView = wdSeekMainDocument
        Next

    End Sub

    Dim BarTextOut As String
    Dim TempString As String, CharValue As Long, II As Integer
    Private Sub ins_Barcode()
        ' The caption used in Word differs from the preview's: a vertical tab, which Word treats
        ' as a line break inside the paragraph, replaces the CRLF, and " /U" is left out.
        BarcodeBeschriftung = txtAuth.Text & vbVerticalTab & txtDokumentID.Text.Substring(6, 16)

        datamatrix_generator()
        Dim p
        Dim pages As Long

        Dim PageNr As String

        ' If enumerating the properties throws, the same scan is tried once more.
        Try
            For Each p In objWord.ActiveDocument.BuiltInDocumentProperties

                If UCase(p.Name) = "NUMBER OF PAGES" Then
                    pages = p.value
                End If
            Next p
        Catch ex As Exception
            For Each p In objWord.ActiveDocument.BuiltInDocumentProperties

                If UCase(p.Name) = "NUMBER OF PAGES" Then
                    pages = p.value
                End If
            Next p
        End Try

        objWord.Selection.HomeKey(Unit:=wdStory)
        ' Reset so that, with pages visited in the same order as in Insert_TextFelder,
        ' Textboxes(Textboxesi) names the box on the current page.
        Textboxesi = 1

        For i As Integer = 1 To pages
            PageNr = Str$(i)
            If Microsoft.VisualBasic.Left(PageNr, 1) = " " Then
                PageNr = Microsoft.VisualBasic.Right(PageNr, Len(PageNr) - 1)
            End If
            objWord.Selection.GoTo(What:=wdGoToPage, Name:=PageNr)
            ' Moves the selection into the page's header or footer, so that
            ' Selection.HeaderFooter.Shapes can find this page's box by name.
            HeaderFooterAnzeigen()


            insert_Barcode(i)
            Textboxesi = Textboxesi + 1
            objWord.ActiveWindow.ActivePane.View.SeekView = wdSeekMainDocument
        Next
    End Sub
    ''' <summary>
    ''' Puts the selection in the current page's header or footer, where text boxes are added and
    ''' looked up.
    ''' </summary>
    Private Sub HeaderFooterAnzeigen()
        ' A split window is closed first, so the active pane is the document pane.
        If objWord.ActiveWindow.View.SplitSpecial <> wdPaneNone Then
            objWord.ActiveWindow.Panes(2).Close()
        End If

        ' Seeking headers and footers needs print layout, so normal and outline views are switched
        ' to it.
        If objWord.ActiveWindow.ActivePane.View.Type = _
            wdNormalView Or objWord.ActiveWindow.ActivePane.View.Type = wdOutlineView Then
            objWord.ActiveWindow.ActivePane.View.Type = wdPrintView
        End If

        objWord.ActiveWindow.ActivePane.View.SeekView = wdSeekCurrentPageHeader

        ' When the header seek lands in a header, the selection goes on to the footer; otherwise
        ' the header is sought again.
        If objWord.Selection.HeaderFooter.IsHeader = True Then
            objWord.ActiveWindow.ActivePane.View.SeekView = wdSeekCurrentPageFooter
        Else
            objWord.ActiveWindow.ActivePane.View.SeekView = wdSeekCurrentPageHeader
        End If
    End Sub

    Private Sub insert_Barcode(ByVal x As Integer)

        Insert_Datamatrix()

    End Sub
    ''' <summary>
    ''' Removes the text boxes that the headers and footers of the new document already hold, page
    ''' by page, as a form saved from an earlier result carries them. Other shapes stay.
    ''' </summary>
    Private Sub delete_Textfelder()
        ' The upper bound is read once, so the page count taken before any deletion sets how many
        ' pages are visited.
        For i As Integer = 1 To objWord.ActiveDocument.BuiltInDocumentProperties("Number of Pages").Value
            objWord.Selection.GoTo(What:=wdGoToPage, Name:=CStr(i))
            For Each Ansicht In {wdSeekCurrentPageHeader, wdSeekCurrentPageFooter}
                objWord.ActiveWindow.ActivePane.View.SeekView = Ansicht
                Dim Formen = objWord.Selection.HeaderFooter.Shapes
                ' Going from the last shape to the first keeps the remaining shapes' indexes valid
                ' while boxes are deleted.
                For s As Integer = Formen.Count To 1 Step -1
                    If Formen(s).Type = Core.MsoShapeType.msoTextBox Then Formen(s).Delete()
                Next
            Next
            objWord.ActiveWindow.ActivePane.View.SeekView = wdSeekMainDocument
        Next
    End Sub

    ''' <summary>
    ''' Adds the barcode's text box to the footer of the page the selection is on, at the BC fields'
    ''' position and size in points. Layouts 2 and 3 turn its text downward, as the preview turns
    ''' them a quarter clockwise.
    ''' </summary>
    Private Sub insert_Textfield()
        HeaderFooterAnzeigen()
        Dim Richtung = If(BarcodeFormatn < 2, Core.MsoTextOrientation.msoTextOrientationHorizontal, Core.MsoTextOrientation.msoTextOrientationDownward)
        ' The name Word gives the new shape is kept so Insert_Datamatrix can look the shape up
        ' later.
        Textboxes(Textboxesi) = objWord.Selection.HeaderFooter.Shapes.AddTextbox(Richtung, Public_barcodeleft, Public_barcodetop, Public_barcodewidth, Public_barcodeheight).Name
        Textboxesi = Textboxesi + 1
    End Sub

    ''' <summary>
    ''' Fills the text box Textboxes(Textboxesi) on the current page with a table of one row and two
    ''' cells: the barcode picture at the edge length, and the caption in the chosen font and size.
    ''' Layouts 0 and 3 have the barcode in cell 2, layouts 1 and 2 in cell 1.
    ''' </summary>
    Private Sub Insert_Datamatrix()
        ' The one-row, two-cell table is created inside the text box's own text range.
        Tbl = docWord.Tables.Add(objWord.Selection.HeaderFooter.Shapes(Textboxes(Textboxesi)).TextFrame.TextRange, 1, 2)
        Dim Bildzelle As Integer = If(BarcodeFormatn = 0 Or BarcodeFormatn = 3, 2, 1)
        Dim Bild = Tbl.Cell(1, Bildzelle).Range.InlineShapes.AddPicture("h:\tssettings\img1.png")
        ' Edge length in centimetres times 10 times points per millimetre; e.g. 2 gives 2 × 10 ×
        ' 2.8346 ≈ 56.7 points, and the height is set equal to keep the picture square.
        Bild.Width = txtbckantenlänge.Text * 10 * PointsPerMillimeter
        Bild.Height = Bild.Width
        ' 3 - Bildzelle picks the other cell: 2 when the picture is in cell 1, and 1 when it is in
        ' cell 2.
        With Tbl.Cell(1, 3 - Bildzelle).Range
            .Text = BarcodeBeschriftung
            .Font.Name = cbboxFont.Text
            .Font.Size = cbboxfontsize.Text
        End With
    End Sub
    ''' <summary>
    ''' Packs the digits of a string two at a time into one character each, using the shared fields
    ''' TempString, II, CharValue and BarTextOut as scratch space.
    ''' </summary>
    Public Function Bar25I(ByVal BarTextIn As String) As String
        BarTextOut = ""

        BarTextIn = RTrim(LTrim(BarTextIn))
        TempString = ""
        For Me.II = 1 To Len(BarTextIn)
            ' Only characters that IsNumeric accepts are kept, so letters and separators are
            ' dropped.
            If IsNumeric(Mid$(BarTextIn, II, 1)) Then
                TempString = TempString & Mid$(BarTextIn, II, 1)
            End If
        Next
        ' An odd count gets a leading zero so the digits split into pairs, e.g. "12345" becomes
        ' "012345".
        If Len(TempString) Mod 2 = 1 Then TempString = "0" & TempString

        For Me.II = 1 To Len(TempString) Step 2
            CharValue = CLng(Mid$(TempString, II, 2))
            ' A pair from 00 to 89 maps to character code 33 to 122, and 90 to 99 maps to 161 to
            ' 170.
            If CharValue < 90 Then
                BarTextOut = BarTextOut & Chr(CharValue + 33)
            Else
                BarTextOut = BarTextOut & Chr(CharValue + 71)
            End If
        Next
        ' For "12345" the pairs 01, 23 and 45 give codes 34, 56 and 78, so the result is {"8N}
        ' with a trailing space.
        Return "{" & BarTextOut & "} "
    End Function
    Sub datamatrix_generator()

    End Sub
    ''' <summary>
    ''' Encodes Barcodevalue as a Data Matrix image scaled to a square from the edge length, and
    ''' returns the final pixel width and height through the ByRef arguments.
    ''' </summary>
    Function Datamatrix_Generator_1(ByRef Height As Integer, ByRef width As Integer) As System.Drawing.Image
        Dim ImageSize As Integer

        ' The starting size follows the BC height for layouts 0 and 1 and the BC width for layouts
        ' 2 and 3; every branch below except "Own" overwrites it before use.
        Select Case ComboBox2.SelectedIndex
            Case 0, 1
                Try
                    ImageSize = PointsPerMillimeter * TXTBCHeight.Text

                Catch
                    ' Used when the field text cannot be converted to a number.
                    ImageSize = 39

                End Try
            Case 2, 3
                Try
                    ImageSize = PointsPerMillimeter * TXTBCWidth.Text

                Catch
                    ImageSize = 39

                End Try


        End Select
        ' The encoding library is chosen by the BCType key in the application settings; a value
        ' that matches no case falls through, and the function returns Nothing.
        Select Case System.Configuration.ConfigurationSettings.AppSettings("BCType")

            Case "Vinta"
                Dim barcode As New BarCode()
                barcode.Symbology = KeepAutomation.Barcode.Symbology.DataMatrix
                barcode.CodeToEncode = Barcodevalue
                barcode.X = 5
                barcode.Y = 5
                Dim ImpObjekt As System.Drawing.Bitmap = barcode.generateBarcodeToBitmap()
                ' The edge length sets the square's side; e.g. 2 gives 75.59, which becomes 76
                ' when stored in the Integer.
                ImageSize = txtbckantenlänge.Text * 37.795275593333
                ' With bStretch True, AutoSizeImage always scales, so a square barcode comes back
                ' at ImageSize by ImageSize.
                ImpObjekt = AutoSizeImage(ImpObjekt, ImageSize, ImageSize, True)


                Height = ImpObjekt.Height
                width = ImpObjekt.Width

                ' This library also writes its own copy of the barcode to a separate image file.
                barcode.generateBarcodeToImageFile("h:\tssettings\beltatra\keepautomation.png")
                Return ImpObjekt

            Case "Own"

                Dim enc As New DataMatrix.net.DmtxImageEncoder()
                Dim opt As New DataMatrix.net.DmtxImageEncoderOptions()

                opt.ModuleSize = 1
                opt.MarginSize = 1
                opt.BackColor = Color.White
                opt.ForeColor = Color.Black
                opt.SizeIdx = DataMatrix.net.DmtxSymbolSize.DmtxSymbol12x12
                Dim ImpObjekt As System.Drawing.Image = enc.EncodeImage(Barcodevalue)
                ' The image is scaled twice: first to the size from the BC height or width, then
                ' to the edge-length size, and only the second scaling fixes the result.
                ImpObjekt = AutoSizeImage(ImpObjekt, ImageSize, ImageSize, True)

                ImageSize = txtbckantenlänge.Text * 37.795275593333
                ImpObjekt = AutoSizeImage(ImpObjekt, ImageSize, ImageSize, True)
                width = ImpObjekt.Width
                Height = ImpObjekt.Height
                ' Raises the caption three pixels in the preview layouts for this encoder.
                ObjPointMinus = 3
                Return ImpObjekt
            Case "Fath"
                Dim bx As New Fath.BarcodeX
                bx.Symbology = Fath.bcType.enmDataMatrix
                bx.Data = Barcodevalue
                ' Rendered at three times the library's minimal size before being scaled to the
                ' edge length.
                Dim BarcodeImage = bx.Image(bx.GetMinimalHeight * 3, bx.GetMinimalWidth * 3)
                ImageSize = txtbckantenlänge.Text * 37.795275593333
                BarcodeImage = AutoSizeImage(BarcodeImage, ImageSize, ImageSize, True)
                width = BarcodeImage.Width
                Height = BarcodeImage.Height
                Return BarcodeImage

            Case "Barcodelib"

                Dim BarcodeLib_Barcode As New BarcodeLib.Barcode.DataMatrix()
                BarcodeLib_Barcode.Data = Barcodevalue
                Dim Bild_Barcode = BarcodeLib_Barcode.drawBarcode

                ImageSize = txtbckantenlänge.Text * 37.795275593333
                Bild_Barcode = AutoSizeImage(Bild_Barcode, ImageSize, ImageSize, True)
                width = Bild_Barcode.Width
                Height = Bild_Barcode.Height
                Return Bild_Barcode
            Case "MW6"
                Dim MW6Code As New MW6.SDK.DataMatrix.DataMatrixNet
                Dim dbr As Integer, dbc As Integer, sr As Integer, sc As Integer
                Dim sx As Integer, sy As Integer

                MW6Code.Data = Barcodevalue

                ' With both differences at zero, SetSize keeps the symbol at the actual size just
                ' measured.
                dbr = 0 'Diff beetween Width image and Width DataMatrix barcode (Right Side)
                dbc = 0 'Diff beetween Height image and Height DataMatrix barcode (Bottom Side)
                MW6Code.GetActualRC(sr, sc)
                MW6Code.GetActualSize(True, Nothing, sx, sy) 'Get the Actual width and Height datamatrix

                MW6Code.SetSize(sx + dbr, sy + dbc) 'Redim the width and height datamatrix

                Dim memo_stream As New IO.MemoryStream()
                ' The symbol is written as PNG into memory and read back as an Image, so it can go
                ' through AutoSizeImage like the other branches.
                MW6Code.SaveAsMemory(memo_stream, Imaging.ImageFormat.Png)
                Dim img As Image = Image.FromStream(memo_stream)
                ' Assigning the text raises TextChanged, whose handler runs Generate_BarcodeImage
                ' again before this call returns.
                If txtbckantenlänge.Text = "" Then
                    txtbckantenlänge.Text = 2
                End If

                ImageSize = txtbckantenlänge.Text * 37.795275593333
                img = AutoSizeImage(img, ImageSize, ImageSize, True)
                width = img.Width
                Height = img.Height
                Return img

        End Select

    End Function
    ''' <summary>
    ''' Scales an image into the given size; with the ratio kept, the smaller factor wins, e.g.
    ''' 100×50 into 60×60 uses 0.6 and gives 60×30.
    ''' </summary>
    Public Shared Function ResizeImage(ByVal image As System.Drawing.Image, ByVal size As System.Drawing.Size, Optional ByVal preserveAspectRatio As Boolean = True) As System.Drawing.Image
        Dim newWidth As Integer
        Dim newHeight As Integer
        If preserveAspectRatio Then
            Dim originalWidth As Integer = image.Width
            Dim originalHeight As Integer = image.Height
            Dim percentWidth As Single = size.Width / originalWidth
            Dim percentHeight As Single = size.Height / originalHeight
            Dim percent As Single = If(percentHeight < percentWidth, percentHeight, percentWidth)
            newWidth = CInt(originalWidth * percent)
            newHeight = CInt(originalHeight * percent)
        Else
            newWidth = size.Width
            newHeight = size.Height
        End If
        Dim newImage As System.Drawing.Image = New System.Drawing.Bitmap(newWidth, newHeight)
        Using graphicsHandle As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(newImage)
            graphicsHandle.InterpolationMode = Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            graphicsHandle.DrawImage(image, 0, 0, newWidth, newHeight)
        End Using
        Return newImage
    End Function
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Generate_BarcodeImage()
    End Sub
    ''' <summary>
    ''' Builds the payload and caption, gets the barcode image, saves it for the Word step, and
    ''' draws the preview for the layout chosen in ComboBox2.
    ''' </summary>
    Public Sub Generate_BarcodeImage()
        Dim Barcode_value As String
        Dim Barcode_value_1 As String

        ' The string starts as Nothing, which & treats as empty, so the payload begins with the
        ' scan type and a delimiter.
        Barcode_value = Barcode_value & txtScanType.Text & txtDelimiter.Text

        ' The 16 characters from index 6 are used; a shorter ID is padded with "?" (an
        ' 18-character ID gives 12 characters plus four "?"). An ID under 6 characters makes
        ' Substring throw.
        If txtDokumentID.Text.Length < 22 Then
            Dim ss = txtDokumentID.Text.Substring(6, txtDokumentID.Text.Length - 6)
            While ss.Length < 16
                ss = ss & "?"
            End While
            Barcode_value_1 = ss
            Barcode_value = Barcode_value & ss & txtDelimiter.Text
        Else
            Barcode_value = Barcode_value & txtDokumentID.Text.Substring(6, 16) & txtDelimiter.Text
            Barcode_value_1 = txtDokumentID.Text.Substring(6, 16)
        End If
        ' The form number, authority, BP number and four further numbers follow, each separated by
        ' the delimiter, with no delimiter after the last.
        Barcode_value = Barcode_value & cbboxFormularNr.Text & txtDelimiter.Text

        Barcode_value = Barcode_value & txtAuth.Text & txtDelimiter.Text

        Barcode_value = Barcode_value & txtBPNr.Text & txtDelimiter.Text

        Barcode_value = Barcode_value & txtpnr1.Text & txtDelimiter.Text
        Barcode_value = Barcode_value & txtpnr2.Text & txtDelimiter.Text
        Barcode_value = Barcode_value & txtPnr3.Text & txtDelimiter.Text
        Barcode_value = Barcode_value & txtPnr4.Text


        Barcodevalue = Barcode_value
        BarcodeFormatn = ComboBox2.SelectedIndex
        ' Preview caption: the authority, a line break, the 16 ID characters and " /U".
        BarcodeBeschriftung = txtAuth.Text & vbCrLf & Barcode_value_1 & " /U"


        ''Einstellung Fonts etc
        Dim Forecolor = System.Drawing.Color.Black
        Dim Backcolor = System.Drawing.Color.White
        Dim fontname As String = cbboxFont.Text
        Dim FontSize As Integer = cbboxfontsize.Text
        Dim Height As Integer
        Dim width As Integer

        Height = 0
        width = 0
        Dim label_line_1 As New System.Drawing.Font(fontname, FontSize)
        ' Snapshot of the BC fields that insert_Textfield later hands to Word.
        Public_barcodewidth = TXTBCWidth.Text
        Public_barcodeleft = TXTBCLeft.Text
        Public_barcodetop = txtBCTop.Text
        Public_barcodeheight = TXTBCHeight.Text


        ' Height and width come back holding the scaled barcode's pixel size.
        Dim ImpObjekt As System.Drawing.Bitmap = Datamatrix_Generator_1(Height, width)
        ' This bitmap only supplies a Graphics object for MeasureString.
        Dim imgGrafic As New System.Drawing.Bitmap(Height, width)
        ' Saved to the fixed file that Insert_Datamatrix inserts into every page's table.
        ImpObjekt.Save("h:\tssettings\img1.png")
        Dim Zeichnung As Graphics = Graphics.FromImage(imgGrafic)
        Dim sizeer1 As SizeF = Zeichnung.MeasureString(BarcodeBeschriftung, label_line_1)

        'Hier wird geprüft ,ob es sich um ein Vertikales oder Horizonales Bild handelt
        Select Case BarcodeFormatn
            ' A barcode under 70 pixels wide gets room for the caption plus a 10-pixel gap; a
            ' wider one gets three times its width. E.g. a 76-pixel barcode gives a width of 228.
            ' Height stays the barcode's height.
            Case 0, 2
                If ImpObjekt.Width < 70 Then
                    width = sizeer1.Width + 10 + ImpObjekt.Width
                Else
                    width = ImpObjekt.Width * 3

                End If

            Case 1, 3
                If ImpObjekt.Width < 70 Then
                    width = sizeer1.Width + 10 + ImpObjekt.Width
                Else
                    width = ImpObjekt.Width * 3
                End If


            Case 22
                If ImpObjekt.Height < 70 Then
                    Height = sizeer1.Height + 10 + ImpObjekt.Height
                Else
                    Height = ImpObjekt.Height * 3
                End If

            Case 33

                If ImpObjekt.Height < 70 Then
                    Height = sizeer1.Height + 10 + ImpObjekt.Height
                Else
                    Height = ImpObjekt.Height * 3
                End If

        End Select

        ' The canvas has 25 extra pixels on each axis beyond the computed size.
        Dim imgGraficX As New System.Drawing.Bitmap(width + 25, Height + 25)
        Dim GraficX As Graphics = Graphics.FromImage(imgGraficX)
        Dim BrushBlack As SolidBrush = New SolidBrush(Forecolor)
        Dim BrushWhite As SolidBrush = New SolidBrush(Backcolor)
        BarcodeFormatn = ComboBox2.SelectedIndex
        Select Case BarcodeFormatn
            Case 0
                Dim sformat As New StringFormat()

                ' With far alignment, posB marks the right end of the text, so the caption ends 10
                ' pixels left of the barcode.
                sformat.Alignment = StringAlignment.Far
                sformat.LineAlignment = StringAlignment.Near

                GraficX.FillRectangle(BrushWhite, 0, 0, width + 25, Height + 25)
                Dim posB As New PointF(width - ImpObjekt.Width - 10, Height - sizeer1.Height - ObjPointMinus)

                GraficX.DrawString(BarcodeBeschriftung, label_line_1, BrushBlack, posB, sformat)
                GraficX.DrawImage(ImpObjekt, New Point(width - ImpObjekt.Width, 0))
                ' Shows the Word text box size in points, three edges wide and one edge high; e.g.
                ' an edge of 2 gives "170 * 57".
                lbltextboxgroesse.Text = System.Math.Round(txtbckantenlänge.Text * 3 * PointsPerMillimeter * 10, 0).ToString & " * " & (System.Math.Round(txtbckantenlänge.Text * PointsPerMillimeter * 10, 0)).ToString

            Case 1
                GraficX.FillRectangle(BrushWhite, 0, 0, width + 26, Height + 26)
                ' The caption is moved down 13 pixels to match the barcode, which is drawn 13
                ' pixels from the top.
                Dim posB As New PointF(ImpObjekt.Width + 10, Height - sizeer1.Height - ObjPointMinus + 13)

                GraficX.DrawString(BarcodeBeschriftung, label_line_1, BrushBlack, posB)
                GraficX.DrawImage(ImpObjekt, New Point(0, 13))
                lbltextboxgroesse.Text = System.Math.Round(txtbckantenlänge.Text * 3 * PointsPerMillimeter * 10, 0).ToString & " * " & (System.Math.Round(txtbckantenlänge.Text * PointsPerMillimeter * 10, 0)).ToString
            Case 2
                GraficX.FillRectangle(BrushWhite, 0, 0, width, Height)
                Dim posB As New PointF(ImpObjekt.Width + 10, Height - sizeer1.Height - ObjPointMinus)

                GraficX.DrawString(BarcodeBeschriftung, label_line_1, BrushBlack, posB)
                GraficX.DrawImage(ImpObjekt, New Point(0, 0))
                ' The finished picture is turned a quarter clockwise, so the label below lists the
                ' two sizes the other way round.
                imgGraficX.RotateFlip(RotateFlipType.Rotate90FlipNone)
                lbltextboxgroesse.Text = System.Math.Round(txtbckantenlänge.Text * PointsPerMillimeter * 10, 0).ToString & " * " & (System.Math.Round(txtbckantenlänge.Text * 3 * PointsPerMillimeter * 10, 0)).ToString
            Case 3
                Dim sformat As New StringFormat()
                sformat.Alignment = StringAlignment.Far
                sformat.LineAlignment = StringAlignment.Near
                GraficX.FillRectangle(BrushWhite, 0, 0, width, Height)
                Dim posB As New PointF(width - ImpObjekt.Width - 10, Height - sizeer1.Height - ObjPointMinus)

                GraficX.DrawString(BarcodeBeschriftung, label_line_1, BrushBlack, posB, sformat)
                GraficX.DrawImage(ImpObjekt, New Point(width - ImpObjekt.Width, 0))
                imgGraficX.RotateFlip(RotateFlipType.Rotate90FlipNone)
                lbltextboxgroesse.Text = System.Math.Round(txtbckantenlänge.Text * PointsPerMillimeter * 10, 0).ToString & " * " & (System.Math.Round(txtbckantenlänge.Text * 3 * PointsPerMillimeter * 10, 0)).ToString

            Case 22
                GraficX.FillRectangle(BrushWhite, 0, 0, width, Height)
                GraficX.DrawImage(ImpObjekt, New Point(0, 0))
                Dim whiteBrush As SolidBrush = New SolidBrush(System.Drawing.Color.White)
                ' For layouts 22 and 33 the caption is drawn into its own bitmap turned by
                ' Insert_text, then pasted onto the canvas.
                Dim ImpObjekt_Beschriftung As System.Drawing.Bitmap = New Bitmap(width, Height)
                Dim Graf_label As Graphics = Graphics.FromImage(ImpObjekt_Beschriftung)
                Graf_label.FillRectangle(whiteBrush, 0, 0, Height, width)
                Insert_text(BarcodeBeschriftung, Graf_label)


                GraficX.DrawImage(ImpObjekt_Beschriftung, New Point(0, ImpObjekt.Height + 5))

            Case 33
                GraficX.FillRectangle(BrushWhite, 0, 0, width, Height)
                GraficX.DrawImage(ImpObjekt, New Point(0, ImpObjekt.Height * 2 - 1))


                Dim whiteBrush As SolidBrush = New SolidBrush(System.Drawing.Color.White)


                Dim ImpObjekt_Beschriftung As System.Drawing.Bitmap = New Bitmap(width, Height)


                Dim Graf_label As Graphics = Graphics.FromImage(ImpObjekt_Beschriftung)

                Graf_label.FillRectangle(whiteBrush, 0, 0, Height, width)


                Insert_text(BarcodeBeschriftung, Graf_label)


                GraficX.DrawImage(ImpObjekt_Beschriftung, New Point(0, ImpObjekt.Height - (ImpObjekt.Height / 2)))

        End Select

        ImpObjekt = Nothing

        ' The preview is also saved as a file named after the document ID.
        imgGraficX.Save("H:\tssettings\beltatra\a_" & txtDokumentID.Text & ".png", System.Drawing.Imaging.ImageFormat.Png)
        PictureBox1.Width = imgGraficX.Width
        PictureBox1.Height = imgGraficX.Height
        PictureBox1.Image = imgGraficX
        ' Zoom scales the image to fit the box and keeps its aspect ratio.
        PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
        imgGraficX = Nothing

    End Sub
    ''' <summary>
    ''' Draws text turned 270 degrees into a rectangle at (30, 50) that is as wide as the measured
    ''' text and twice its height.
    ''' </summary>
    Public Sub Insert_text(ByVal ss As String, ByRef g As System.Drawing.Graphics)
        Dim bildfont As String = cbboxFont.Text
        Dim bildfontsize As Integer = cbboxfontsize.Text
        Dim am_winkel As Integer = 270

        Dim TextSize As SizeF
        Dim x_kord As Single = 30
        Dim y_kord As Single = 50
        TextSize = g.MeasureString(ss, New Font(bildfont, bildfontsize))

        Dim WidthText As Single = TextSize.Width
        Dim HeightText As Single = TextSize.Height * 2
        Dim textFormat As New StringFormat()
        'Einbindung Raum im Rechteckt
        textFormat.Alignment = StringAlignment.Near
        textFormat.LineAlignment = StringAlignment.Near
        Dim stringRect As New RectangleF(x_kord, y_kord, WidthText, HeightText)

        ' With Append order, the transforms run in sequence: move the rectangle's centre to the
        ' origin, rotate, then move it back, so the text turns about its own centre. The backslash
        ' halves are whole numbers.
        g.TranslateTransform(-WidthText \ 2 - x_kord, -HeightText \ 2 - y_kord, Drawing2D.MatrixOrder.Append)
        g.RotateTransform(am_winkel, Drawing2D.MatrixOrder.Append)
        g.TranslateTransform((WidthText \ 2) + x_kord, HeightText \ 2 + y_kord, Drawing2D.MatrixOrder.Append)

        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        g.DrawString(ss, New Font(bildfont, bildfontsize), Brushes.Black, stringRect, textFormat)


    End Sub

    ''' <summary>
    ''' Rebuilds the preview when the layout changes, except during Form1_Load.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If onload Then

        Else
            Button2_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' One handler for the position, size, font and payload fields: any edit after loading rebuilds
    ''' the preview.
    ''' </summary>
    Private Sub txtDelimiter_TextChanged(sender As System.Object, e As System.EventArgs) Handles TXTBCHeight.TextChanged, txtBPNr.TextChanged, txtAuth.TextChanged, cbboxFont.TextChanged, txtScanType.TextChanged, txtpnr1.TextChanged, txtPnr3.TextChanged, txtpnr2.TextChanged, txtPnr4.TextChanged, TXTBCWidth.TextChanged, txtDelimiter.TextChanged, cbboxFormularNr.TextChanged, cbboxfontsize.TextChanged, txtDokumentID.TextChanged, txtbckantenlänge.TextChanged
        If onload Then

        Else
            Button2_Click(sender, e)
        End If
    End Sub

    Private Sub cbboxFormularNr_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbboxFormularNr.SelectedIndexChanged

    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ' FileName is cleared first, so a cancelled dialog leaves it empty and txtFormular keeps
        ' its old path.
        OpenFileDialog1.Filter = "Word-Dokumente(|*.doc;*.docx;*docm;*.dotm"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName <> "" Then
            txtFormular.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub BindCombo()
        Dim fonts As System.Drawing.Text.FontCollection
        cbboxFont.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        ' The combo's own font only sets the item height; each entry is drawn in its own font by
        ' cbboxFont_DrawItem.
        cbboxFont.Font = New Font("Microsoft Sans Serif, 9.25pt", 11.25)
        ' Fonts collection
        fonts = New Drawing.Text.InstalledFontCollection()

        Dim font As FontFamily
        ' Add the fonts to the ComboBox
        For Each font In fonts.Families
            ' One entry per installed font family, stored by name.
            cbboxFont.Items.Add(font.Name)
        Next font

    End Sub


    Private Sub cbboxFont_DrawItem(sender As System.Object, e As System.Windows.Forms.DrawItemEventArgs) Handles cbboxFont.DrawItem
        Dim bForeColor As Brush

        e.DrawBackground()

        ' The focus rectangle is drawn only when the item's state includes Focus.
        If Not (e.State And DrawItemState.Focus) = 0 Then
            e.DrawFocusRectangle()

        End If


        bForeColor = Nothing
        Try
            bForeColor = New SolidBrush(e.ForeColor)
            Dim font As Font
            Dim fontName As String = cbboxFont.Items(e.Index)

            Dim fontFamily = New FontFamily(fontName)

            ' Regular is tried first, then bold, then italic, since some families lack the regular
            ' style.
            If fontFamily.IsStyleAvailable(FontStyle.Regular) Then
                font = New Font(fontFamily, 11, FontStyle.Regular)
            ElseIf fontFamily.IsStyleAvailable(FontStyle.Bold) Then
                font = New Font(fontFamily, 11, FontStyle.Bold)
            ElseIf fontFamily.IsStyleAvailable(FontStyle.Italic) Then
                font = New Font(fontFamily, 11, FontStyle.Italic)

            End If
            e.Graphics.DrawString(fontName, font, bForeColor, e.Bounds)
        Finally
            If Not bForeColor Is Nothing Then
                bForeColor.Dispose()
            End If
            bForeColor = Nothing


        End Try
    End Sub


    ''' <summary>
    ''' Stores the same settings keys that Form1_Load reads back.
    ''' </summary>
    Private Sub btnSaveParam_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveParam.Click
        My.Settings.Fontname = cbboxFont.Text
        My.Settings.Fontsize = cbboxfontsize.Text
        My.Settings.BCTOP = txtBCTop.Text
        My.Settings.BCLeft = TXTBCLeft.Text
        My.Settings.BCHeigh = TXTBCHeight.Text
        My.Settings.BCWidth = TXTBCWidth.Text
        My.Settings.FormNr = cbboxFormularNr.Text
        My.Settings.Barcodetype = ComboBox2.SelectedIndex
        My.Settings.BCKante = txtbckantenlänge.Text
    End Sub


    ''' <summary>
    ''' Returns Nothing while onload is True. Otherwise it scales the image to fit maxWidth by
    ''' maxHeight with its aspect ratio kept, whenever it is too large or bStretch is set.
    ''' </summary>
    Function AutoSizeImage(ByVal oBitmap As Image, ByVal maxWidth As Integer, ByVal maxHeight As Integer, Optional ByVal bStretch As Boolean = False) As Image
        If onload Then
            Return Nothing
        End If

        ' Use PhotoWidth instead of PhotoHeight/MaxHeight if ratio is larger.
        Dim photoResizeRatio As Single = CSng(maxWidth / maxHeight)
        Dim photoRatio As Single

        Dim photoWidth As Integer = oBitmap.Width
        Dim photoHeight As Integer = oBitmap.Height
        photoRatio = CSng(photoWidth / photoHeight)

        If photoWidth > maxWidth Or photoHeight > maxHeight Or bStretch Then
            ' A ratio at or below the box's ratio is fitted to the height, otherwise to the width;
            ' e.g. 40×40 into 76×76 becomes 76×76, and 100×50 into 76×76 becomes 76×38.
            If photoRatio <= photoResizeRatio Then
                photoWidth = CInt(photoWidth / (photoHeight / maxHeight))
                photoHeight = maxHeight
            Else
                photoHeight = CInt(photoHeight / (photoWidth / maxWidth))
                photoWidth = maxWidth
            End If

            Dim newBitmap As New Bitmap(photoWidth, photoHeight)
            Using graphicsHandle As Graphics = Graphics.FromImage(newBitmap)
                graphicsHandle.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                graphicsHandle.DrawImage(oBitmap, New Rectangle(0, 0, photoWidth, photoHeight))
            End Using

            Return newBitmap
        Else
            ' An image that already fits, with bStretch False, is returned as the same object.
            Return oBitmap
        End If
    End Function

    Private Sub Label16_Click(sender As System.Object, e As System.EventArgs) Handles Label16.Click

    End Sub

    Private Sub lbltextboxgroesse_Click(sender As System.Object, e As System.EventArgs) Handles lbltextboxgroesse.Click

    End Sub
End Class
