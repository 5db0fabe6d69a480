Imports System.IO
Imports System.IO.Compression

Public Class ErstellenTests
    ''' <summary>
    ''' Declares the w, wp and wps prefixes for the settings, header and footer parts. The stub
    ''' matches elements by local name only, but the XML still needs these prefixes declared before
    ''' it can load.
    ''' </summary>
    Private Const W = "xmlns:w=""http://schemas.openxmlformats.org/wordprocessingml/2006/main"" xmlns:wp=""http://schemas.openxmlformats.org/drawingml/2006/wordprocessingDrawing"" xmlns:wps=""http://schemas.microsoft.com/office/word/2010/wordprocessingShape"""

    ''' <summary>
    ''' A two-page Word form protected for form fields, whose footer still holds a text box from an
    ''' earlier result and whose header holds a logo.
    ''' </summary>
    Private Shared Function MakeForm() As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "Formular.docx")
        ' ZipFile.Open in Create mode fails on a file that already exists. Deleting the file first
        ' lets every call rebuild the form fresh, and Delete does nothing when the file is
        ' missing.
        File.Delete(path)
        Using docx = ZipFile.Open(path, ZipArchiveMode.Create)
            For Each part In {
                ("docProps/app.xml", "<Properties xmlns=""http://schemas.openxmlformats.org/officeDocument/2006/extended-properties""><Pages>2</Pages></Properties>"),
                ("word/settings.xml", "<w:settings " & W & "><w:documentProtection w:edit=""forms"" w:enforcement=""1""/></w:settings>"),
                ("word/header1.xml", "<w:hdr " & W & "><w:p><w:r><w:drawing><wp:inline><wp:extent cx=""635000"" cy=""635000""/><wp:docPr id=""1"" name=""Logo""/></wp:inline></w:drawing></w:r></w:p></w:hdr>"),
                ("word/footer1.xml", "<w:ftr " & W & "><w:p><w:r><w:drawing><wp:anchor><wp:extent cx=""635000"" cy=""635000""/><wp:docPr id=""2"" name=""Old Box""/><wps:wsp><wps:txbx/></wps:wsp></wp:anchor></w:drawing></w:r></w:p></w:ftr>")}
                Using writer As New StreamWriter(docx.CreateEntry(part.Item1).Open())
                    writer.Write(part.Item2)
                End Using
            Next
        End Using
        Return path
    End Function

    ''' <summary>Presses Erstellen and returns what the Word stand-in shows, page by page.</summary>
    Private Shared Function Erstellen(form As Form1) As String()
        form.txtFormular.Text = MakeForm()
        Dim shown As New StringWriter()
        Dim console = System.Console.Out
        System.Console.SetOut(shown)
        Try
            form.Button1.PerformClick()
        Finally
            System.Console.SetOut(console)
        End Try
        ' Splitting on "Page " leaves the protection line in element 0 and one element for each
        ' page, so the two-page form gives three elements.
        Return shown.ToString().Split({"Page "}, StringSplitOptions.None)
    End Function

    <Fact>
    Public Sub Erstellen_puts_a_barcode_box_into_every_footer_of_the_protected_form()
        Using form As New Form1()
            form.Show()
            Dim shown = Erstellen(form)
            Assert.Contains("protection: wdAllowOnlyFormFields", shown(0))
            Assert.Equal(3, shown.Length)
            For Each page In shown.Skip(1)
                Assert.Contains("Header shape ""Logo""", page)
                ' The earlier text box must be gone from every page, and exactly one footer shape,
                ' the new box, must be left.
                Assert.DoesNotContain("Old Box", page)
                Assert.Single(page.Split(vbLf).Where(Function(line) line.Contains("Footer shape")))
                Assert.Contains(": msoTextBox, left 380, top 20, 170 x 57 pt, text msoTextOrientationHorizontal", page)
                Assert.Contains("cell 1,1: ""9876543210" & vbLf & "      0002014007124275"" in Arial 8 pt", page)
                Assert.Contains("cell 1,2: picture h:\tssettings\img1.png, 56.69291 x 56.69291 pt", page)
            Next
            Assert.Equal(100, form.ProgressBar1.Value)
        End Using
    End Sub

    <Fact>
    Public Sub Layout_decides_the_turn_of_the_box_and_the_cell_of_the_barcode()
        Using form As New Form1()
            form.Show()
            For Each layout In {
                    (1, "msoTextOrientationHorizontal", "1,1"),
                    (2, "msoTextOrientationDownward", "1,1"),
                    (3, "msoTextOrientationDownward", "1,2")}
                form.ComboBox2.SelectedIndex = layout.Item1
                ' Element 1 is the first page of a fresh run, because Erstellen rebuilds the form
                ' file for each layout.
                Dim page = Erstellen(form)(1)
                Assert.Contains("text " & layout.Item2, page)
                Assert.Contains("cell " & layout.Item3 & ": picture", page)
            Next
        End Using
    End Sub
End Class
