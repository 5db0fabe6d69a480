<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Fact>
    Public Sub Start_fills_the_fonts_draws_the_preview_and_restores_the_settings()
        ' The stored settings are what the form is expected to show once it has started.
        Dim settings = Datamatrix_Test.My.MySettings.Default
        Using form As New Form1()
            form.Show()
            Assert.NotEmpty(form.cbboxFont.Items)
            Assert.NotNull(form.PictureBox1.Image)
            Assert.Equal(settings.Fontsize, form.cbboxfontsize.Text)
            Assert.Equal(settings.BCKante, form.txtbckantenlänge.Text)
            Assert.Equal(settings.Barcodetype, form.ComboBox2.SelectedIndex)
        End Using
    End Sub
End Class

Public Class ParameterSichernTests
    <Fact>
    Public Sub Parameter_sichern_brings_the_fields_back_at_the_next_start()
        ' The values are in the same order as the fields listed below. ComboBox2 is set on its
        ' own, because its selection is an index rather than text.
        Dim values = {"DejaVu Serif", "12", "30", "200", "100", "60", "0003", "3"}
        Try
            Using form As New Form1()
                form.Show()
                Dim fields = {form.cbboxFont, form.cbboxfontsize, form.txtBCTop, form.TXTBCLeft, form.TXTBCWidth, form.TXTBCHeight, form.cbboxFormularNr, form.txtbckantenlänge}
                For i = 0 To fields.Length - 1
                    fields(i).Text = values(i)
                Next
                form.ComboBox2.SelectedIndex = 3
                ' Saving happens before the first form is disposed, and the second form must then
                ' start with these values.
                form.btnSaveParam.PerformClick()
            End Using
            Using form As New Form1()
                form.Show()
                Assert.Equal(values, {form.cbboxFont.Text, form.cbboxfontsize.Text, form.txtBCTop.Text, form.TXTBCLeft.Text, form.TXTBCWidth.Text, form.TXTBCHeight.Text, form.cbboxFormularNr.Text, form.txtbckantenlänge.Text})
                Assert.Equal(3, form.ComboBox2.SelectedIndex)
            End Using
        Finally
            ' Reload throws away the values held in memory and rereads the persisted settings
            ' before the next test runs.
            Datamatrix_Test.My.MySettings.Default.Reload()
        End Try
    End Sub
End Class
