' Stand-in for PowerPoint (Microsoft.Office.Interop.PowerPoint): presentations whose slides hold
' shapes in memory. PasteSpecial pastes what the Visio stand-in's Selection.Copy copied, AddPicture
' embeds a picture file, and Activate shows the presentations by printing an outline of their
' slides to standard output.
Imports System.Globalization
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.PowerPoint
    Public Enum PpPasteDataType
        ppPasteMetafilePicture = 3
        ppPasteOLEObject = 10
    End Enum

    Public Enum PpWindowState
        ppWindowNormal = 1
    End Enum

    Public Enum PpSlideLayout
        ppLayoutTitleOnly = 11
        ppLayoutObject = 16
        ppLayoutCustom = 32
    End Enum

    <System.Runtime.InteropServices.ProgId("PowerPoint.Application")>
    Public Class Application
        Public Visible As MsoTriState
        Public WindowState As PpWindowState
        Public ReadOnly Presentations As New Presentations

        ''' <summary>
        ''' Prints each slide: its number, then a line for each shape with its kind, text, left,
        ''' top, width and height in points, and a picture's size in pixels.
        ''' </summary>
        Public Sub Activate()
            For Each presentation As Presentation In Presentations
                For i As Integer = 1 To presentation.Slides.Count
                    Console.WriteLine("Slide " & i)
                    For Each shape As Shape In presentation.Slides(i - 1).Shapes
                        Dim line As String = String.Format(CultureInfo.InvariantCulture, "  {0} ""{1}"" {2} {3} {4} {5}", shape.Kind, shape.TextFrame.TextRange.Text, shape.Left, shape.Top, shape.Width, shape.Height)
                        If shape.Picture IsNot Nothing Then line &= " " & shape.Picture.Width & "x" & shape.Picture.Height & " px"
                        Console.WriteLine(line)
                    Next
                Next
            Next
        End Sub
    End Class

    Public Class Presentations : Inherits List(Of Presentation)
        Public Overloads Function Add(Optional ByVal WithWindow As MsoTriState = MsoTriState.msoTrue) As Presentation
            Dim presentation As New Presentation
            MyBase.Add(presentation)
            Return presentation
        End Function

        Public Function Open(ByVal FileName As String, Optional ByVal [ReadOnly] As MsoTriState = MsoTriState.msoFalse, Optional ByVal Untitled As MsoTriState = MsoTriState.msoFalse, Optional ByVal WithWindow As MsoTriState = MsoTriState.msoTrue) As Presentation
            Throw New NotSupportedException("The PowerPoint stand-in reads no presentation file: " & FileName)
        End Function
    End Class

    Public Class Presentation
        Public ReadOnly Slides As New Slides
    End Class

    Public Class Slides : Inherits List(Of Slide)
        ''' <summary>
        ''' Inserts a slide so that it becomes slide number Index. A custom layout takes AddSlide, not Add.
        ''' </summary>
        Public Overloads Function Add(ByVal Index As Integer, ByVal Layout As PpSlideLayout) As Slide
            If Layout = PpSlideLayout.ppLayoutCustom Then Throw New ArgumentException("Slides.Add : Invalid enumeration value.")
            Dim slide As New Slide(Layout)
            Insert(Index - 1, slide)
            Return slide
        End Function
    End Class

    Public Class Slide
        Public ReadOnly Shapes As New Shapes

        ''' <summary>
        ''' Every layout has a title placeholder; the object layout has a content placeholder below it.
        ''' </summary>
        Friend Sub New(ByVal layout As PpSlideLayout)
            Shapes.Add(New Shape("Title", 36, 20, 648, 90))
            If layout = PpSlideLayout.ppLayoutObject Then Shapes.Add(New Shape("Placeholder", 36, 126, 648, 360))
        End Sub

        ''' <summary>
        ''' Nothing to show: the stand-in has no window.
        ''' </summary>
        Public Sub [Select]()
        End Sub
    End Class

    Public Class Shapes : Implements IEnumerable(Of Shape)
        Private ReadOnly List As New List(Of Shape)

        ''' <summary>
        ''' Numbered from 1.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As Shape
            Get
                Return List(Index - 1)
            End Get
        End Property

        Public ReadOnly Property Title() As Shape
            Get
                Return List.First(Function(s) s.Kind = "Title")
            End Get
        End Property

        Friend Function Add(ByVal shape As Shape) As Shape
            shape.Parent = Me
            List.Add(shape)
            Return shape
        End Function

        Friend Sub Remove(ByVal shape As Shape)
            List.Remove(shape)
        End Sub

        ''' <summary>
        ''' Pastes the shapes that Visio copied as one picture, or one embedded object for
        ''' ppPasteOLEObject, as large as their extent (inches become 72 points).
        ''' </summary>
        Public Function PasteSpecial(Optional ByVal DataType As PpPasteDataType = PpPasteDataType.ppPasteMetafilePicture, Optional ByVal DisplayAsIcon As MsoTriState = MsoTriState.msoFalse, Optional ByVal IconFileName As String = "", Optional ByVal IconIndex As Integer = 0, Optional ByVal IconLabel As String = "", Optional ByVal Link As MsoTriState = MsoTriState.msoFalse) As ShapeRange
            Dim copied As Visio.Shape() = Visio.Clipboard.Copied
            If copied.Length = 0 Then Throw New InvalidOperationException("The clipboard is empty.")
            Dim left As Double = Double.MaxValue, top As Double = Double.MinValue, right As Double = Double.MinValue, bottom As Double = Double.MaxValue
            For Each copy As Visio.Shape In copied
                Dim l, t, r, b As Double
                copy.BoundingBox(1, l, t, r, b)
                left = Math.Min(left, l)
                top = Math.Max(top, t)
                right = Math.Max(right, r)
                bottom = Math.Min(bottom, b)
            Next
            Dim kind As String = If(DataType = PpPasteDataType.ppPasteOLEObject, "Object", "Picture")
            kind &= " of " & String.Join(", ", copied.Select(Function(s) s.Name))
            Return New ShapeRange(Add(New Shape(kind, 0, 0, CSng((right - left) * 72), CSng((top - bottom) * 72))))
        End Function

        ''' <summary>
        ''' Embeds the picture read from FileName now, stretched to the given box.
        ''' </summary>
        Public Function AddPicture(ByVal FileName As String, ByVal LinkToFile As MsoTriState, ByVal SaveWithDocument As MsoTriState, ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single) As Shape
            Dim shape As New Shape("Picture", Left, Top, Width, Height)
            Using picture As Drawing.Image = Drawing.Image.FromFile(FileName)
                shape.Picture = New Drawing.Bitmap(picture)
            End Using
            Return Add(shape)
        End Function

        Public Function GetEnumerator() As IEnumerator(Of Shape) Implements IEnumerable(Of Shape).GetEnumerator
            Return List.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class ShapeRange : Inherits List(Of Shape)
        Friend Sub New(ByVal ParamArray shapes As Shape())
            MyBase.New(shapes)
        End Sub
    End Class

    Public Class Shape
        Friend ReadOnly Kind As String
        Friend Parent As Shapes
        Friend Picture As Drawing.Image
        Public Left, Top, Width, Height As Single
        Public ReadOnly TextFrame As New TextFrame

        Friend Sub New(ByVal kind As String, ByVal left As Single, ByVal top As Single, ByVal width As Single, ByVal height As Single)
            Me.Kind = kind
            Me.Left = left
            Me.Top = top
            Me.Width = width
            Me.Height = height
        End Sub

        Public Sub Delete()
            Parent.Remove(Me)
        End Sub
    End Class

    Public Class TextFrame
        Public ReadOnly TextRange As New TextRange
    End Class

    Public Class TextRange
        Public Text As String = ""
    End Class
End Namespace
