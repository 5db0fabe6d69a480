Imports System.Collections.Specialized
Imports System.Configuration
Imports ZXing

Public Class PreviewTests
    ''' <summary>
    ''' Every library's barcode must decode back to exactly this text.
    ''' </summary>
    Private Const Payload = "imaq$0002014007124275$0001$9876543210$029207573$110032777$100327771$100327772$100327773"

    ''' <summary>Sets the app setting BCType in this process, as the program's config file would.</summary>
    Private Shared Sub UseLibrary(name As String)
        Dim appSettings = ConfigurationSettings.AppSettings
        ' AppSettings is read-only once loaded. Clearing the non-public IsReadOnly flag of
        ' NameObjectCollectionBase through reflection lets BCType be written in place for this
        ' process.
        GetType(NameObjectCollectionBase).GetProperty("IsReadOnly", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(appSettings, False)
        appSettings("BCType") = name
    End Sub

    ''' <summary>Reads the barcode that Generate_BarcodeImage saved for the preview and for Word.</summary>
    Private Shared Function ReadBack() As String
        Dim reader As New BarcodeReader()
        reader.Options.TryHarder = True
        Using image As New Bitmap("h:\tssettings\img1.png")
            ' Decode gives Nothing when it finds no barcode, so ?. yields Nothing and the test
            ' fails on a value rather than with a null reference.
            Return reader.Decode(image)?.Text
        End Using
    End Function

    <Fact>
    Public Sub Preview_reads_back_as_the_payload_with_each_library()
        Try
            For Each library In {"Own", "Vinta", "Fath", "Barcodelib", "MW6"}
                UseLibrary(library)
                Using form As New Form1()
                    form.Show()
                    ' The library name goes in front of both sides, so a failure names the library
                    ' whose barcode did not read back.
                    Assert.Equal(library & Payload, library & ReadBack())
                    Assert.Equal("170 * 57", form.lbltextboxgroesse.Text)
                End Using
            Next
        Finally
            ' Finally puts back the Own library, so later tests draw with it whatever happened in
            ' this one.
            UseLibrary("Own")
        End Try
    End Sub

    <Fact>
    Public Sub Short_document_id_is_padded_with_question_marks()
        Using form As New Form1()
            form.Show()
            form.txtbckantenlänge.Text = "5"
            form.txtDokumentID.Text = "OFFEDK00020140"
            Assert.StartsWith("imaq$00020140????????$0001$", ReadBack())
        End Using
    End Sub

    <Fact>
    Public Sub Vertical_layout_turns_the_preview()
        Using form As New Form1()
            form.Show()
            form.ComboBox2.SelectedIndex = 0
            Dim horizontal = form.PictureBox1.Image.Size
            form.ComboBox2.SelectedIndex = 2
            Assert.Equal(New Size(horizontal.Height, horizontal.Width), form.PictureBox1.Image.Size)
            Assert.Equal("57 * 170", form.lbltextboxgroesse.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Bar25I_packs_digit_pairs()
        Using form As New Form1()
            Assert.Equal("{-C} ", form.Bar25I("1234"))
            Assert.Equal("{""8} ", form.Bar25I(" 1a23 "))
            Assert.Equal("{" & Chr(166) & "} ", form.Bar25I("95"))
        End Using
    End Sub

    <Fact>
    Public Sub ResizeImage_keeps_the_aspect_ratio()
        Using image As New Bitmap(100, 50)
            ' A 100 × 50 image fitted into 40 × 40 keeps its 2:1 ratio and comes out 40 × 20. With
            ' False it is stretched to the full 40 × 40.
            Assert.Equal(New Size(40, 20), Form1.ResizeImage(image, New Size(40, 40)).Size)
            Assert.Equal(New Size(40, 40), Form1.ResizeImage(image, New Size(40, 40), False).Size)
        End Using
    End Sub
End Class
