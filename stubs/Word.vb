' Stand-in for Microsoft Word's object model: Word can't run here and is not rebuilt. Only the
' members and enums that Form1 calls. CreateObject("Word.Application") makes the Application below
' through its ProgId. Its document is read from the .docx given to Documents.Add: the page count
' from docProps/app.xml, form protection from word/settings.xml, and on every page its own copy of
' the shapes in word/header*.xml and word/footer*.xml. Setting Visible to True "shows" the
' document by writing it to standard output.
Imports System.Collections.Generic
Imports System.IO.Compression
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Xml.Linq
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Core
    Public Enum MsoShapeType
        msoPicture = 13
        msoTextBox = 17
    End Enum

    Public Enum MsoTextOrientation
        msoTextOrientationHorizontal = 1
        msoTextOrientationDownward = 3
    End Enum
End Namespace

Namespace Microsoft.Office.Interop.Word
    Public Enum WdUnits
        wdStory = 6
    End Enum

    Public Enum WdGoToItem
        wdGoToPage = 1
    End Enum

    Public Enum WdSeekView
        wdSeekMainDocument = 0
        wdSeekCurrentPageHeader = 9
        wdSeekCurrentPageFooter = 10
    End Enum

    Public Enum WdSpecialPane
        wdPaneNone = 0
    End Enum

    Public Enum WdViewType
        wdNormalView = 1
        wdOutlineView = 2
        wdPrintView = 3
    End Enum

    Public Enum WdProtectionType
        wdNoProtection = -1
        wdAllowOnlyFormFields = 2
    End Enum

    <ComVisible(True), ProgId("Word.Application")>
    Public Class Application
        Private Shown As Boolean

        Public ReadOnly Property Documents As New Documents(Me)
        Public Property ActiveDocument As Document
        Public ReadOnly Property ActiveWindow As New Window()
        Public ReadOnly Property Selection As New Selection(Me)
        ''' <summary>
        ''' ScreenUpdating is stored here but nothing reads it, while in Word setting it to False
        ''' stops the screen from redrawing.
        ''' </summary>
        Public Property ScreenUpdating As Boolean = True

        Public Property Visible As Boolean
            Get
                Return Shown
            End Get
            Set(value As Boolean)
                If value AndAlso Not Shown Then ActiveDocument.Show()
                Shown = value
            End Set
        End Property
    End Class

    Public Class Documents
        Private ReadOnly Word As Application

        Friend Sub New(word As Application)
            Me.Word = word
        End Sub

        ''' <summary>A new document made from the .docx Template; a missing file throws.</summary>
        Public Function Add(Template As String) As Document
            Word.ActiveDocument = New Document(Template)
            Word.Selection.HomeKey(WdUnits.wdStory)
            Return Word.ActiveDocument
        End Function
    End Class

    Public Class DocumentProperty
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class DocumentProperties
        Inherits ObjectModel.KeyedCollection(Of String, DocumentProperty)

        Protected Overrides Function GetKeyForItem(item As DocumentProperty) As String
            Return item.Name
        End Function
    End Class

    Friend Class Page
        Public ReadOnly Header As New HeaderFooter(True)
        Public ReadOnly Footer As New HeaderFooter(False)
    End Class

    Public Class Document
        Friend ReadOnly Pages As New List(Of Page)

        Public Property ProtectionType As WdProtectionType = WdProtectionType.wdNoProtection
        Public ReadOnly Property BuiltInDocumentProperties As Object = New DocumentProperties()
        Public ReadOnly Property Tables As New Tables()

        Friend Sub New(fileName As String)
            Using docx = ZipFile.OpenRead(fileName)
                Dim Part = Function(name As String) XDocument.Load(docx.GetEntry(name).Open())
                Dim count = CInt(Part("docProps/app.xml").Root.Elements().First(Function(e) e.Name.LocalName = "Pages").Value)
                BuiltInDocumentProperties.Add(New DocumentProperty With {.Name = "Number of Pages", .Value = count})
                If docx.GetEntry("word/settings.xml") IsNot Nothing AndAlso Part("word/settings.xml").Descendants().Any(Function(e) e.Name.LocalName = "documentProtection" AndAlso e.Attributes().Any(Function(a) a.Name.LocalName = "edit" AndAlso a.Value = "forms")) Then
                    ProtectionType = WdProtectionType.wdAllowOnlyFormFields
                End If
                Dim headers = docx.Entries.Where(Function(e) e.FullName Like "word/header*.xml").Select(Function(e) Part(e.FullName)).ToList()
                Dim footers = docx.Entries.Where(Function(e) e.FullName Like "word/footer*.xml").Select(Function(e) Part(e.FullName)).ToList()
                ' Each page gets its own Shapes filled from every header part and every footer
                ' part, so adding or deleting a shape on one page leaves the other pages
                ' unchanged; in Word a header or footer belongs to a section and all pages of that
                ' section share it.
                For i = 1 To count
                    Dim page As New Page()
                    headers.ForEach(Sub(x) page.Header.Shapes.Load(x))
                    footers.ForEach(Sub(x) page.Footer.Shapes.Load(x))
                    Pages.Add(page)
                Next
            End Using
        End Sub

        ''' <summary>
        ''' NoReset and Password are ignored in this stub and only the type is kept, while Word
        ''' stores the password so that Unprotect can check it.
        ''' </summary>
        Public Sub Protect(Type As WdProtectionType, NoReset As Boolean, Password As String)
            ProtectionType = Type
        End Sub

        ''' <summary>
        ''' Any password, or none, lifts the protection here, while Word raises an error when a
        ''' protected document is unprotected with a wrong password.
        ''' </summary>
        Public Sub Unprotect(Password As String)
            ProtectionType = WdProtectionType.wdNoProtection
        End Sub

        ''' <summary>Writes the protection and every page's header and footer shapes.</summary>
        Friend Sub Show()
            Console.WriteLine("Word document, protection: " & ProtectionType.ToString())
            For i = 1 To Pages.Count
                Console.WriteLine("Page " & i)
                Pages(i - 1).Header.Show()
                Pages(i - 1).Footer.Show()
            Next
        End Sub
    End Class

    Public Class Window
        Public ReadOnly Property View As New View()
        Public ReadOnly Property ActivePane As New Pane(View)

        ''' <summary>The stand-in never splits its window, so every pane is the active one.</summary>
        Public ReadOnly Property Panes(Index As Integer) As Pane
            Get
                Return ActivePane
            End Get
        End Property
    End Class

    Public Class Pane
        Public ReadOnly Property View As View

        Friend Sub New(view As View)
            Me.View = view
        End Sub

        ''' <summary>
        ''' The body is empty, so the pane stays and its SeekView is unchanged, while in Word Close
        ''' closes the pane.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Public Class View
        Public Property SeekView As WdSeekView = WdSeekView.wdSeekMainDocument
        Public Property Type As WdViewType = WdViewType.wdPrintView
        Public Property SplitSpecial As WdSpecialPane = WdSpecialPane.wdPaneNone
    End Class

    Public Class Selection
        Private ReadOnly Word As Application
        Private PageNumber As Integer = 1

        Friend Sub New(word As Application)
            Me.Word = word
        End Sub

        Public Sub HomeKey(Unit As WdUnits)
            PageNumber = 1
        End Sub

        Public Sub [GoTo](What As WdGoToItem, Name As String)
            PageNumber = CInt(Name)
        End Sub

        ''' <summary>The header or footer of the current page that SeekView shows.</summary>
        Public ReadOnly Property HeaderFooter As HeaderFooter
            Get
                Dim page = Word.ActiveDocument.Pages(PageNumber - 1)
                Select Case Word.ActiveWindow.ActivePane.View.SeekView
                    Case WdSeekView.wdSeekCurrentPageHeader
                        Return page.Header
                    Case WdSeekView.wdSeekCurrentPageFooter
                        Return page.Footer
                End Select
                Throw New InvalidOperationException("The selection is not in a header or footer.")
            End Get
        End Property
    End Class

    Public Class HeaderFooter
        Public ReadOnly Property IsHeader As Boolean
        Public ReadOnly Property Shapes As New Shapes()

        Friend Sub New(isHeader As Boolean)
            Me.IsHeader = isHeader
        End Sub

        Friend Sub Show()
            For Each shape In Shapes.Items
                Console.WriteLine("  {0} shape ""{1}"": {2}, left {3}, top {4}, {5} x {6} pt, text {7}", If(IsHeader, "Header", "Footer"), shape.Name, shape.Type, shape.Left, shape.Top, shape.Width, shape.Height, shape.TextFrame.Orientation)
                For Each table In shape.TextFrame.TextRange.Tables
                    For Each cell In table.Cells
                        If cell.Value.Range.Text <> "" Then Console.WriteLine("    cell {0}: ""{1}"" in {2} {3} pt", cell.Key, cell.Value.Range.Text.Replace(vbVerticalTab, vbLf & "      "), cell.Value.Range.Font.Name, cell.Value.Range.Font.Size)
                        For Each picture In cell.Value.Range.InlineShapes.Items
                            Console.WriteLine("    cell {0}: picture {1}, {2} x {3} pt", cell.Key, picture.FileName, picture.Width, picture.Height)
                        Next
                    Next
                Next
            Next
        End Sub
    End Class

    Public Class Shapes
        Private Shared Added As Integer
        Friend ReadOnly Items As New List(Of Shape)

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ''' <summary>The shape of that name, or the Index-th from 1.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Shape
            Get
                If TypeOf Index Is String Then Return Items.First(Function(s) s.Name = Index)
                Return Items(CInt(Index) - 1)
            End Get
        End Property

        Public Function AddTextbox(Orientation As MsoTextOrientation, Left As Single, Top As Single, Width As Single, Height As Single) As Shape
            Added += 1
            Dim box As New Shape(Me) With {.Name = "Text Box " & Added, .Type = MsoShapeType.msoTextBox, .Left = Left, .Top = Top, .Width = Width, .Height = Height}
            box.TextFrame.Orientation = Orientation
            Items.Add(box)
            Return box
        End Function

        ''' <summary>
        ''' Adds the drawings of a header or footer part: text boxes where they hold one, else
        ''' pictures, with their offsets and extents turned from EMU into points.
        ''' </summary>
        Friend Sub Load(part As XDocument)
            Dim Find = Function(e As XElement, name As String) e.Descendants().FirstOrDefault(Function(d) d.Name.LocalName = name)
            Dim Offset = Function(e As XElement, axis As String) If(Find(e, axis) Is Nothing, 0, CSng(Find(Find(e, axis), "posOffset").Value) / 12700)
            Dim Extent = Function(e As XElement, attribute As String) CSng(Find(e, "extent").Attribute(attribute)) / 12700
            For Each element In part.Descendants().Where(Function(e) e.Name.LocalName = "anchor" OrElse e.Name.LocalName = "inline")
                Items.Add(New Shape(Me) With {
                    .Name = Find(element, "docPr").Attribute("name").Value,
                    .Type = If(Find(element, "txbx") Is Nothing, MsoShapeType.msoPicture, MsoShapeType.msoTextBox),
                    .Left = Offset(element, "positionH"),
                    .Top = Offset(element, "positionV"),
                    .Width = Extent(element, "cx"),
                    .Height = Extent(element, "cy")})
            Next
        End Sub
    End Class

    Public Class Shape
        Private ReadOnly Owner As Shapes

        Public Property Name As String
        Public Property Type As MsoShapeType
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public ReadOnly Property TextFrame As New TextFrame()

        Friend Sub New(owner As Shapes)
            Me.Owner = owner
        End Sub

        Public Sub Delete()
            Owner.Items.Remove(Me)
        End Sub
    End Class

    Public Class TextFrame
        Public Property Orientation As MsoTextOrientation = MsoTextOrientation.msoTextOrientationHorizontal
        Public ReadOnly Property TextRange As New Range()
    End Class

    Public Class Font
        Public Property Name As String
        Public Property Size As Single
    End Class

    Public Class Range
        Public Property Text As String = ""
        Public ReadOnly Property Font As New Font()
        Public ReadOnly Property InlineShapes As New InlineShapes()
        Friend ReadOnly Tables As New List(Of Table)
    End Class

    Public Class Tables
        ''' <summary>A table of NumRows × NumColumns empty cells in place of Range.</summary>
        Public Function Add(Range As Range, NumRows As Integer, NumColumns As Integer) As Table
            Dim table As New Table()
            For r = 1 To NumRows
                For c = 1 To NumColumns
                    table.Cells.Add(r & "," & c, New Cell())
                Next
            Next
            Range.Tables.Add(table)
            Return table
        End Function
    End Class

    Public Class Table
        Friend ReadOnly Cells As New SortedDictionary(Of String, Cell)

        Public Function Cell(Row As Integer, Column As Integer) As Cell
            Return Cells(Row & "," & Column)
        End Function
    End Class

    Public Class Cell
        Public ReadOnly Property Range As New Range()
    End Class

    Public Class InlineShapes
        Friend ReadOnly Items As New List(Of InlineShape)

        ''' <summary>The picture in FileName at its own size, 96 pixels to the inch.</summary>
        Public Function AddPicture(FileName As String) As InlineShape
            ' Points come from the pixel count alone here, at 0.75 a pixel, whatever resolution
            ' the file records, while Word sizes an inserted picture from the resolution stored in
            ' the image.
            Using image = Drawing.Image.FromFile(FileName)
                Dim picture As New InlineShape With {.FileName = FileName, .Width = image.Width * 0.75F, .Height = image.Height * 0.75F}
                Items.Add(picture)
                Return picture
            End Using
        End Function
    End Class

    Public Class InlineShape
        Friend FileName As String
        Public Property Width As Single
        Public Property Height As Single
    End Class
End Namespace
