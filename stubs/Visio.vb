' Stand-in for Visio (Microsoft.Office.Interop.Visio): an in-memory application whose documents
' have pages, layers and shapes, shown in windows with a view rectangle and window options. A
' drawing is opened from and saved to a small XML file of this stand-in's own. It draws nothing on
' screen, and what a selection copies is kept for the PowerPoint stand-in's PasteSpecial.
Imports System.Xml

Namespace Microsoft.Office.Interop.Visio
    Public Enum VisSelectionTypes
        visSelTypeEmpty = 0
    End Enum

    Public Enum VisSelectMode
        visSelModeSkipSuper = 256
    End Enum

    Public Enum VisSelectArgs
        visSelect = 2
    End Enum

    Public Enum VisLayerProperties
        visLayerVisible = 4
    End Enum

    Public Class Application
        Public ShowToolbar As Integer = -1
        Public ReadOnly Documents As Documents
        Public ReadOnly Windows As New WindowList
        ''' <summary>
        ''' The application's own window; drawing window rectangles are relative to it.
        ''' </summary>
        Public ReadOnly Window As Window
        Private Active As Window
        Public Event WindowActivated(ByVal Window As Window)
        Public Event BeforeDocumentSave(ByVal Doc As Document)

        Public Sub New()
            Documents = New Documents(Me)
            ' The application window is fixed at 640 by 480 pixels at the screen's origin in this
            ' stub, whereas Visio reports where its window really is.
            Window = New Window(Me, Nothing, New Drawing.Rectangle(0, 0, 640, 480))
        End Sub

        Public ReadOnly Property ActiveWindow() As Window
            Get
                Return Active
            End Get
        End Property

        Public ReadOnly Property ActiveDocument() As Document
            Get
                Return Active?.Document
            End Get
        End Property

        Public ReadOnly Property ActivePage() As Page
            Get
                Return Active?.Page
            End Get
        End Property

        Friend Sub Activate(ByVal w As Window)
            Active = w
            RaiseEvent WindowActivated(w)
        End Sub

        Friend Sub OnBeforeDocumentSave(ByVal doc As Document)
            RaiseEvent BeforeDocumentSave(doc)
        End Sub
    End Class

    ''' <summary>
    ''' Numbered from 1.
    ''' </summary>
    Public Class WindowList : Inherits List(Of Window)
        Default Public Shadows ReadOnly Property Item(ByVal Index As Integer) As Window
            Get
                Return MyBase.Item(Index - 1)
            End Get
        End Property
    End Class

    Public Class Documents : Inherits List(Of Document)
        Private ReadOnly App As Application

        Friend Sub New(ByVal app As Application)
            Me.App = app
        End Sub

        ''' <summary>
        ''' Reads the drawing and shows its first page in a new window, which becomes the active one.
        ''' </summary>
        Public Function Open(ByVal FileName As String) As Document
            Dim doc As New Document(App, FileName)
            Add(doc)
            ' Every drawing window gets this same fixed place and size in pixels, unlike a Visio
            ' window, which reports where it actually lies.
            Dim w As New Window(App, doc, New Drawing.Rectangle(10, 60, 600, 400))
            w.Page = doc.Pages(0)
            App.Windows.Add(w)
            w.Activate()
            Return doc
        End Function
    End Class

    Public Class Document
        Private Shared LastID As Integer
        Public ReadOnly ID As Integer
        Public ReadOnly Name As String
        Public ReadOnly FullName As String
        Public ReadOnly Pages As New Pages
        Private ReadOnly App As Application
        Private ReadOnly Solutions As New Dictionary(Of String, String)

        Friend Sub New(ByVal app As Application, ByVal fileName As String)
            LastID += 1
            ID = LastID
            Me.App = app
            FullName = IO.Path.GetFullPath(fileName)
            Name = IO.Path.GetFileName(fileName)
            Dim xml As New XmlDocument
            xml.Load(FullName)
            For Each p As XmlElement In xml.DocumentElement.SelectNodes("Page")
                Dim page As New Page(p.GetAttribute("Name"))
                For Each l As XmlElement In p.SelectNodes("Layer")
                    Dim layer As New Layer(l.GetAttribute("Name"))
                    layer(VisLayerProperties.visLayerVisible).FormulaU = l.GetAttribute("Visible")
                    page.Layers.Add(layer)
                Next
                For Each s As XmlElement In p.SelectNodes("Shape")
                    page.Shapes.Add(New Shape(s.GetAttribute("Name"), Number(s, "Left"), Number(s, "Top"), Number(s, "Right"), Number(s, "Bottom")))
                Next
                Pages.Add(page)
            Next
            For Each s As XmlElement In xml.DocumentElement.SelectNodes("SolutionXML")
                Solutions(s.GetAttribute("Name")) = s.OuterXml
            Next
        End Sub

        Private Shared Function Number(ByVal e As XmlElement, ByVal name As String) As Double
            Return XmlConvert.ToDouble(e.GetAttribute(name))
        End Function

        ''' <summary>
        ''' An add-in's data kept in the drawing: a SolutionXML element whose Name attribute is Name.
        ''' </summary>
        Public Property SolutionXMLElement(ByVal Name As String) As String
            Get
                Return Solutions(Name)
            End Get
            Set(ByVal value As String)
                Solutions(Name) = value
            End Set
        End Property

        Public Function SolutionXMLElementExists(ByVal Name As String) As Boolean
            Return Solutions.ContainsKey(Name)
        End Function

        ''' <summary>
        ''' Lets the add-ins store their data first, then writes the drawing back to its file.
        ''' </summary>
        Public Sub Save()
            App.OnBeforeDocumentSave(Me)
            Dim xml As New XmlDocument
            Dim root As XmlElement = xml.AppendChild(xml.CreateElement("Drawing"))
            For Each page As Page In Pages
                Dim p As XmlElement = root.AppendChild(xml.CreateElement("Page"))
                p.SetAttribute("Name", page.Name)
                For Each layer As Layer In page.Layers
                    Dim l As XmlElement = p.AppendChild(xml.CreateElement("Layer"))
                    l.SetAttribute("Name", layer.Name)
                    l.SetAttribute("Visible", layer(VisLayerProperties.visLayerVisible).FormulaU)
                Next
                For Each shape As Shape In page.Shapes
                    Dim s As XmlElement = p.AppendChild(xml.CreateElement("Shape"))
                    s.SetAttribute("Name", shape.Name)
                    Dim bounds As Double() = {0, 0, 0, 0}
                    shape.BoundingBox(1, bounds(0), bounds(1), bounds(2), bounds(3))
                    For i As Integer = 0 To 3
                        s.SetAttribute({"Left", "Top", "Right", "Bottom"}(i), XmlConvert.ToString(bounds(i)))
                    Next
                Next
            Next
            For Each solution As String In Solutions.Values
                Dim fragment As XmlDocumentFragment = xml.CreateDocumentFragment()
                fragment.InnerXml = solution
                root.AppendChild(fragment)
            Next
            xml.Save(FullName)
        End Sub
    End Class

    Public Class Pages : Inherits List(Of Page)
        Default Public Overloads ReadOnly Property Item(ByVal Name As String) As Page
            Get
                Return First(Function(p) p.Name = Name)
            End Get
        End Property
    End Class

    Public Class Page
        Public ReadOnly Name As String
        Public ReadOnly Layers As New Layers
        Public ReadOnly Shapes As New List(Of Shape)

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        ''' <summary>
        ''' Always returns an empty selection and ignores IterationMode; in Visio only
        ''' visSelTypeEmpty gives an empty one, and other types, such as all shapes, fill the
        ''' selection.
        ''' </summary>
        Public Function CreateSelection(ByVal SelType As VisSelectionTypes, Optional ByVal IterationMode As VisSelectMode = 0) As Selection
            Return New Selection
        End Function
    End Class

    Public Class Layers : Inherits List(Of Layer)
        Default Public Overloads ReadOnly Property Item(ByVal Name As String) As Layer
            Get
                Return First(Function(l) l.Name = Name)
            End Get
        End Property
    End Class

    Public Class Layer
        Public ReadOnly Name As String
        Private ReadOnly Cells As New Dictionary(Of Integer, Cell)

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        ''' <summary>
        ''' A layer's cells hold "1" until set; cell 4 is its visibility, "0" when hidden.
        ''' </summary>
        Default Public ReadOnly Property CellsC(ByVal Index As Integer) As Cell
            Get
                If Not Cells.ContainsKey(Index) Then Cells(Index) = New Cell With {.FormulaU = "1"}
                Return Cells(Index)
            End Get
        End Property
    End Class

    Public Class Cell
        Public FormulaU As String
    End Class

    Public Class Shape
        Public ReadOnly Name As String
        Private ReadOnly Left, Top, Right, Bottom As Double

        Friend Sub New(ByVal name As String, ByVal left As Double, ByVal top As Double, ByVal right As Double, ByVal bottom As Double)
            Me.Name = name
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub

        ''' <summary>
        ''' Page coordinates in inches, y growing upward.
        ''' </summary>
        Public Sub BoundingBox(ByVal Flags As Short, ByRef Left As Double, ByRef Top As Double, ByRef Right As Double, ByRef Bottom As Double)
            ' Flags is ignored in this stub and the box read from the file comes back unchanged;
            ' in Visio the flags choose which box is measured.
            Left = Me.Left
            Top = Me.Top
            Right = Me.Right
            Bottom = Me.Bottom
        End Sub
    End Class

    Public Class Selection
        Private ReadOnly Shapes As New List(Of Shape)

        Public Sub [Select](ByVal SheetObject As Shape, ByVal SelectAction As VisSelectArgs)
            ' SelectAction is ignored, so this stub only ever adds a shape; in Visio, visDeselect
            ' removes it from the selection.
            If Not Shapes.Contains(SheetObject) Then Shapes.Add(SheetObject)
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Shapes.Count
            End Get
        End Property

        Public Sub Copy()
            Clipboard.Copied = Shapes.ToArray()
        End Sub
    End Class

    ''' <summary>
    ''' What the last Selection.Copy copied, for the PowerPoint stand-in to paste.
    ''' </summary>
    Friend Module Clipboard
        Friend Copied As Shape() = {}
    End Module

    Public Class Window
        Private ReadOnly App As Application
        Public ReadOnly Document As Document
        ''' <summary>
        ''' The page shown in the window.
        ''' </summary>
        Public Page As Page
        Public ShowRulers As Integer = -1
        Public ShowGrid As Integer = -1
        Public ShowGuides As Integer = -1
        Public ShowScrollBars As Integer = 5
        Public ShowPageTabs As Boolean = True
        Private ReadOnly Rect As Drawing.Rectangle
        Private ViewLeft As Double = 0, ViewTop As Double = 11, ViewWidth As Double = 8.5, ViewHeight As Double = 11

        Friend Sub New(ByVal app As Application, ByVal doc As Document, ByVal rect As Drawing.Rectangle)
            Me.App = app
            Document = doc
            Me.Rect = rect
        End Sub

        ''' <summary>
        ''' The part of the page in view, in inches: its left and top edges, its width and height.
        ''' </summary>
        Public Sub GetViewRect(ByRef Left As Double, ByRef Top As Double, ByRef Width As Double, ByRef Height As Double)
            Left = ViewLeft
            Top = ViewTop
            Width = ViewWidth
            Height = ViewHeight
        End Sub

        Public Sub SetViewRect(ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double)
            ViewLeft = Left
            ViewTop = Top
            ViewWidth = Width
            ViewHeight = Height
        End Sub

        ''' <summary>
        ''' The window's place in pixels, a drawing window's relative to the application's window.
        ''' </summary>
        Public Sub GetWindowRect(ByRef Left As Integer, ByRef Top As Integer, ByRef Width As Integer, ByRef Height As Integer)
            Left = Rect.Left
            Top = Rect.Top
            Width = Rect.Width
            Height = Rect.Height
        End Sub

        Public Sub Activate()
            App.Activate(Me)
        End Sub

        Public Sub Focus()
            App.Activate(Me)
        End Sub
    End Class
End Namespace
