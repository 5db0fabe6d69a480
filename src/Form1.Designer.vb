<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblScanType = New System.Windows.Forms.Label()
        Me.txtDokumentID = New System.Windows.Forms.TextBox()
        Me.txtScanType = New System.Windows.Forms.TextBox()
        Me.FormularNr = New System.Windows.Forms.Label()
        Me.cbboxFormularNr = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAuth = New System.Windows.Forms.TextBox()
        Me.txtBPNr = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtpnr1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtpnr2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPnr3 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPnr4 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbl = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBCTop = New System.Windows.Forms.TextBox()
        Me.TXTBCLeft = New System.Windows.Forms.TextBox()
        Me.TXTBCWidth = New System.Windows.Forms.TextBox()
        Me.TXTBCHeight = New System.Windows.Forms.TextBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbboxFormular = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtDelimiter = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.txtFormular = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.cbboxFont = New System.Windows.Forms.ComboBox()
        Me.cbboxfontsize = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnSaveParam = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtbckantenlänge = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lbltextboxgroesse = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "DokumentID"
        '
        'lblScanType
        '
        Me.lblScanType.AutoSize = True
        Me.lblScanType.Location = New System.Drawing.Point(25, 38)
        Me.lblScanType.Name = "lblScanType"
        Me.lblScanType.Size = New System.Drawing.Size(56, 13)
        Me.lblScanType.TabIndex = 1
        Me.lblScanType.Text = "ScanType"
        '
        'txtDokumentID
        '
        Me.txtDokumentID.Location = New System.Drawing.Point(133, 61)
        Me.txtDokumentID.Name = "txtDokumentID"
        Me.txtDokumentID.Size = New System.Drawing.Size(181, 20)
        Me.txtDokumentID.TabIndex = 2
        '
        'txtScanType
        '
        Me.txtScanType.Location = New System.Drawing.Point(133, 35)
        Me.txtScanType.Name = "txtScanType"
        Me.txtScanType.Size = New System.Drawing.Size(76, 20)
        Me.txtScanType.TabIndex = 3
        Me.txtScanType.Text = "imaq"
        '
        'FormularNr
        '
        Me.FormularNr.AutoSize = True
        Me.FormularNr.Location = New System.Drawing.Point(25, 97)
        Me.FormularNr.Name = "FormularNr"
        Me.FormularNr.Size = New System.Drawing.Size(58, 13)
        Me.FormularNr.TabIndex = 4
        Me.FormularNr.Text = "FormularNr"
        '
        'cbboxFormularNr
        '
        Me.cbboxFormularNr.FormattingEnabled = True
        Me.cbboxFormularNr.Items.AddRange(New Object() {"0001", "0002", "0003", "0004"})
        Me.cbboxFormularNr.Location = New System.Drawing.Point(133, 89)
        Me.cbboxFormularNr.Name = "cbboxFormularNr"
        Me.cbboxFormularNr.Size = New System.Drawing.Size(81, 21)
        Me.cbboxFormularNr.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "AVQ_Auth_Extl_Ref"
        '
        'txtAuth
        '
        Me.txtAuth.Location = New System.Drawing.Point(133, 125)
        Me.txtAuth.Name = "txtAuth"
        Me.txtAuth.Size = New System.Drawing.Size(110, 20)
        Me.txtAuth.TabIndex = 7
        Me.txtAuth.Text = "9876543210"
        '
        'txtBPNr
        '
        Me.txtBPNr.Location = New System.Drawing.Point(133, 151)
        Me.txtBPNr.Name = "txtBPNr"
        Me.txtBPNr.Size = New System.Drawing.Size(110, 20)
        Me.txtBPNr.TabIndex = 9
        Me.txtBPNr.Text = "029207573"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 154)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "BP-Nr"
        '
        'txtpnr1
        '
        Me.txtpnr1.Location = New System.Drawing.Point(133, 177)
        Me.txtpnr1.Name = "txtpnr1"
        Me.txtpnr1.Size = New System.Drawing.Size(110, 20)
        Me.txtpnr1.TabIndex = 11
        Me.txtpnr1.Text = "110032777"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(25, 180)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "PersNrKD"
        '
        'txtpnr2
        '
        Me.txtpnr2.Location = New System.Drawing.Point(133, 203)
        Me.txtpnr2.Name = "txtpnr2"
        Me.txtpnr2.Size = New System.Drawing.Size(110, 20)
        Me.txtpnr2.TabIndex = 13
        Me.txtpnr2.Text = "100327771"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(25, 206)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "PersNrKD1"
        '
        'txtPnr3
        '
        Me.txtPnr3.Location = New System.Drawing.Point(133, 229)
        Me.txtPnr3.Name = "txtPnr3"
        Me.txtPnr3.Size = New System.Drawing.Size(110, 20)
        Me.txtPnr3.TabIndex = 15
        Me.txtPnr3.Text = "100327772"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(25, 232)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "PersNrKD2"
        '
        'txtPnr4
        '
        Me.txtPnr4.Location = New System.Drawing.Point(133, 255)
        Me.txtPnr4.Name = "txtPnr4"
        Me.txtPnr4.Size = New System.Drawing.Size(110, 20)
        Me.txtPnr4.TabIndex = 17
        Me.txtPnr4.Text = "100327773"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(25, 258)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "PersNrBV"
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Location = New System.Drawing.Point(25, 339)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(46, 13)
        Me.lbl.TabIndex = 18
        Me.lbl.Text = "BC_Top"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(25, 362)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 13)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "BC_Left"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(26, 385)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "BC_Width"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(26, 411)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "BC_Height"
        '
        'txtBCTop
        '
        Me.txtBCTop.Location = New System.Drawing.Point(133, 336)
        Me.txtBCTop.Name = "txtBCTop"
        Me.txtBCTop.Size = New System.Drawing.Size(56, 20)
        Me.txtBCTop.TabIndex = 22
        '
        'TXTBCLeft
        '
        Me.TXTBCLeft.Location = New System.Drawing.Point(133, 362)
        Me.TXTBCLeft.Name = "TXTBCLeft"
        Me.TXTBCLeft.Size = New System.Drawing.Size(56, 20)
        Me.TXTBCLeft.TabIndex = 23
        '
        'TXTBCWidth
        '
        Me.TXTBCWidth.Location = New System.Drawing.Point(133, 388)
        Me.TXTBCWidth.Name = "TXTBCWidth"
        Me.TXTBCWidth.Size = New System.Drawing.Size(56, 20)
        Me.TXTBCWidth.TabIndex = 24
        '
        'TXTBCHeight
        '
        Me.TXTBCHeight.Location = New System.Drawing.Point(133, 411)
        Me.TXTBCHeight.Name = "TXTBCHeight"
        Me.TXTBCHeight.Size = New System.Drawing.Size(56, 20)
        Me.TXTBCHeight.TabIndex = 25
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Horizontal - Barcode rechts", "Horizontal - Barcode links", "Vertikal - Barcode oben", "Vertikal - Barcode unten"})
        Me.ComboBox2.Location = New System.Drawing.Point(429, 33)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(188, 21)
        Me.ComboBox2.TabIndex = 26
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(321, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 13)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Barcodeformat"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(322, 142)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "Formular"
        '
        'cbboxFormular
        '
        Me.cbboxFormular.FormattingEnabled = True
        Me.cbboxFormular.Items.AddRange(New Object() {"Basisvertrag", "Zeichnungsregelung", "Vollmacht"})
        Me.cbboxFormular.Location = New System.Drawing.Point(429, 139)
        Me.cbboxFormular.Name = "cbboxFormular"
        Me.cbboxFormular.Size = New System.Drawing.Size(165, 21)
        Me.cbboxFormular.TabIndex = 29
        Me.cbboxFormular.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(623, 164)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 21)
        Me.Button1.TabIndex = 30
        Me.Button1.Text = "Erstellen"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtDelimiter
        '
        Me.txtDelimiter.Location = New System.Drawing.Point(133, 297)
        Me.txtDelimiter.Name = "txtDelimiter"
        Me.txtDelimiter.Size = New System.Drawing.Size(25, 20)
        Me.txtDelimiter.TabIndex = 32
        Me.txtDelimiter.Text = "$"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(25, 300)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Delimiter"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(656, 32)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(19, 23)
        Me.Button2.TabIndex = 33
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(325, 218)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(370, 313)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 34
        Me.PictureBox1.TabStop = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(373, 166)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(244, 19)
        Me.ProgressBar1.TabIndex = 35
        '
        'txtFormular
        '
        Me.txtFormular.Location = New System.Drawing.Point(373, 139)
        Me.txtFormular.Name = "txtFormular"
        Me.txtFormular.Size = New System.Drawing.Size(244, 20)
        Me.txtFormular.TabIndex = 36
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(623, 137)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 21)
        Me.Button3.TabIndex = 37
        Me.Button3.Text = "Select"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(320, 61)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(84, 13)
        Me.Label14.TabIndex = 38
        Me.Label14.Text = "Font im Barcode"
        '
        'cbboxFont
        '
        Me.cbboxFont.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbboxFont.FormattingEnabled = True
        Me.cbboxFont.Location = New System.Drawing.Point(429, 58)
        Me.cbboxFont.Name = "cbboxFont"
        Me.cbboxFont.Size = New System.Drawing.Size(188, 21)
        Me.cbboxFont.TabIndex = 39
        '
        'cbboxfontsize
        '
        Me.cbboxfontsize.FormattingEnabled = True
        Me.cbboxfontsize.Items.AddRange(New Object() {"6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
        Me.cbboxfontsize.Location = New System.Drawing.Point(429, 85)
        Me.cbboxfontsize.Name = "cbboxfontsize"
        Me.cbboxfontsize.Size = New System.Drawing.Size(94, 21)
        Me.cbboxfontsize.TabIndex = 41
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(321, 85)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 13)
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "FontSize"
        '
        'btnSaveParam
        '
        Me.btnSaveParam.Location = New System.Drawing.Point(28, 499)
        Me.btnSaveParam.Name = "btnSaveParam"
        Me.btnSaveParam.Size = New System.Drawing.Size(214, 23)
        Me.btnSaveParam.TabIndex = 42
        Me.btnSaveParam.Text = "Parameter sichern"
        Me.btnSaveParam.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(24, 447)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(84, 13)
        Me.Label17.TabIndex = 44
        Me.Label17.Text = "BC-Kantenlägen"
        '
        'txtbckantenlänge
        '
        Me.txtbckantenlänge.Location = New System.Drawing.Point(131, 444)
        Me.txtbckantenlänge.Name = "txtbckantenlänge"
        Me.txtbckantenlänge.Size = New System.Drawing.Size(56, 20)
        Me.txtbckantenlänge.TabIndex = 45
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(195, 385)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 13)
        Me.Label16.TabIndex = 47
        Me.Label16.Text = "Max BC-Grösse"
        '
        'lbltextboxgroesse
        '
        Me.lbltextboxgroesse.AutoSize = True
        Me.lbltextboxgroesse.Location = New System.Drawing.Point(195, 403)
        Me.lbltextboxgroesse.Name = "lbltextboxgroesse"
        Me.lbltextboxgroesse.Size = New System.Drawing.Size(104, 13)
        Me.lbltextboxgroesse.TabIndex = 48
        Me.lbltextboxgroesse.Text = "Max Textbox-Grösse"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(193, 447)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(21, 13)
        Me.Label18.TabIndex = 49
        Me.Label18.Text = "cm"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(701, 534)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.lbltextboxgroesse)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtbckantenlänge)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.btnSaveParam)
        Me.Controls.Add(Me.cbboxfontsize)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.cbboxFont)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.txtFormular)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.txtDelimiter)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cbboxFormular)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.TXTBCHeight)
        Me.Controls.Add(Me.TXTBCWidth)
        Me.Controls.Add(Me.TXTBCLeft)
        Me.Controls.Add(Me.txtBCTop)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.txtPnr4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtPnr3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtpnr2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtpnr1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtBPNr)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtAuth)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbboxFormularNr)
        Me.Controls.Add(Me.FormularNr)
        Me.Controls.Add(Me.txtScanType)
        Me.Controls.Add(Me.txtDokumentID)
        Me.Controls.Add(Me.lblScanType)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblScanType As System.Windows.Forms.Label
    Friend WithEvents txtDokumentID As System.Windows.Forms.TextBox
    Friend WithEvents txtScanType As System.Windows.Forms.TextBox
    Friend WithEvents FormularNr As System.Windows.Forms.Label
    Friend WithEvents cbboxFormularNr As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAuth As System.Windows.Forms.TextBox
    Friend WithEvents txtBPNr As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtpnr1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtpnr2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPnr3 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPnr4 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBCTop As System.Windows.Forms.TextBox
    Friend WithEvents TXTBCLeft As System.Windows.Forms.TextBox
    Friend WithEvents TXTBCWidth As System.Windows.Forms.TextBox
    Friend WithEvents TXTBCHeight As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cbboxFormular As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents txtDelimiter As System.Windows.Forms.TextBox
    Private WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents txtFormular As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents cbboxFont As System.Windows.Forms.ComboBox
    Friend WithEvents cbboxfontsize As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnSaveParam As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtbckantenlänge As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lbltextboxgroesse As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label

End Class
