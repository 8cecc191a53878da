Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports Xunit

' The add-in keeps its state in one module and captures the one screen: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test loads the add-in as Visio does, through the example host, on a copy of the sample
''' drawing, and does what a user does with the host's typed commands.
''' </summary>
Public Class SlideTests

    Private Shared Function Copy() As String
        Dim file As String = Path.GetTempFileName()
        System.IO.File.Copy("sample.xml", file, True)
        Return file
    End Function

    ''' <summary>
    ''' Runs the commands and returns the state that the last one leaves.
    ''' </summary>
    Private Shared Function Run(ByVal host As VisioHost, ByVal ParamArray commands As String()) As String
        Dim state As String = ""
        For Each command As String In commands
            state = host.Execute(command)
        Next
        Return state
    End Function

    ''' <summary>
    ''' Two slides: Page-1 in view 0 10 5 4, then Page-2 in another view with a layer hidden.
    ''' </summary>
    Private Shared Function TwoSlides(ByVal file As String, ByVal pageTwoView As String) As VisioHost
        Dim host As New VisioHost(file)
        Run(host, "view 0 10 5 4", "click ButtonNouvelle", "page Page-2", "view " & pageTwoView, "layer Labels 0", "option ShowGrid 0", "click ButtonNouvelle")
        Return host
    End Function

    ''' <summary>
    ''' What PowerPoint shows when the button's export has made its presentation. An export error's
    ''' message box is closed, so that the outline then lacks the slides instead of waiting for a click.
    ''' </summary>
    Private Shared Function Outline(ByVal host As VisioHost, ByVal button As String) As String
        Dim printed As New StringWriter
        Dim console As TextWriter = System.Console.Out
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible)?.Close()
        System.Console.SetOut(printed)
        timer.Start()
        Try
            host.Execute("click " & button)
        Finally
            timer.Stop()
            System.Console.SetOut(console)
        End Try
        Return printed.ToString().Replace(vbCr, "")
    End Function

    <Fact>
    Public Sub LoadsWithNoDrawingOpenAndTakesUpTheFirstOneOpened()
        Dim host As New VisioHost(Nothing)
        Assert.EndsWith(vbLf & "No window", host.State())
        Assert.StartsWith("Slide 1/1: Diapo 1 (Page-1)" & vbLf, Run(host, "open " & Copy(), "click ButtonNouvelle"))
    End Sub

    <Fact>
    Public Sub NewInsertsTheCurrentViewAfterTheCurrentSlideWithTheFirstFreeID()
        Dim host As New VisioHost(Copy())
        Assert.StartsWith("Slide 1/1: Diapo 1 (Page-1)" & vbLf, Run(host, "view 0 10 5 4", "click ButtonNouvelle"))
        Assert.StartsWith("Slide 2/2: Diapo 2 (Page-2)" & vbLf, Run(host, "page Page-2", "click ButtonNouvelle"))
        Assert.StartsWith("Slide 2/3: Diapo 3 (Page-1)" & vbLf, Run(host, "click ButtonDebut", "click ButtonNouvelle"))
        ' Deleting slide 1 frees its ID for the next new slide.
        Assert.StartsWith("Slide 2/3: Diapo 1 (Page-1)" & vbLf, Run(host, "click ButtonDebut", "click ButtonSupprimer", "click ButtonNouvelle"))
    End Sub

    <Fact>
    Public Sub NavigationKeepsTheLeftSlidesViewAndAppliesTheTargetSlide()
        Dim host As VisioHost = TwoSlides(Copy(), "1.5 8.25 3 2")
        Dim first As String = Run(host, "view 2 9 3 3", "click ButtonDebut")
        Assert.StartsWith("Slide 1/2: Diapo 1 (Page-1)" & vbLf, first)
        Assert.EndsWith("Page-1, view 0 10 5 4, rulers -1 grid -1 scrollbars 5 guides -1 page tabs True toolbar -1, visible layers: Walls Notes", first)
        Assert.Equal(first, Run(host, "click ButtonPrec"))
        Dim last As String = Run(host, "click ButtonSuiv")
        Assert.StartsWith("Slide 2/2: Diapo 2 (Page-2)" & vbLf, last)
        Assert.EndsWith("Page-2, view 2 9 3 3, rulers -1 grid 0 scrollbars 5 guides -1 page tabs True toolbar -1, visible layers: Furniture", last)
        Assert.Equal(last, Run(host, "click ButtonSuiv"))
        Assert.Equal(last, Run(host, "click ButtonDebut", "click ButtonFin"))
    End Sub

    <Fact>
    Public Sub DelRemovesTheCurrentSlideAndDisablesTheButtonsWhenNoneIsLeft()
        Dim host As VisioHost = TwoSlides(Copy(), "1.5 8.25 3 2")
        Dim state As String = Run(host, "click ButtonSupprimer")
        Assert.StartsWith("Slide 1/1: Diapo 1 (Page-1)" & vbLf, state)
        Assert.Contains("Page-1, view 0 10 5 4,", state)
        Assert.StartsWith("Slide 0/0: None, disabled: ButtonDebut ButtonPrec ButtonSupprimer ButtonSuiv ButtonFin Button1 ButtonExport Button2" & vbLf, Run(host, "click ButtonSupprimer"))
    End Sub

    <Fact>
    Public Sub SavedSlidesComeBackWhenTheDrawingIsOpenedAgain()
        Dim file As String = Copy()
        Run(TwoSlides(file, "1.5 8.25 3 2"), "save")
        Dim host As New VisioHost(file)
        Assert.StartsWith("Slide 0/2: None" & vbLf, host.State())
        Dim first As String = Run(host, "page Page-2", "layer Labels 1", "click ButtonSuiv")
        Assert.StartsWith("Slide 1/2: Diapo 1 (Page-1)" & vbLf, first)
        Assert.Contains("Page-1, view 0 10 5 4,", first)
        Dim second As String = Run(host, "click ButtonSuiv")
        Assert.EndsWith("Page-2, view 1.5 8.25 3 2, rulers -1 grid 0 scrollbars 5 guides -1 page tabs True toolbar -1, visible layers: Furniture", second)
    End Sub

    <Fact>
    Public Sub EachDrawingHasItsOwnSlides()
        Dim host As New VisioHost(Copy())
        Run(host, "click ButtonNouvelle")
        Assert.StartsWith("Slide 0/0: None", Run(host, "open " & Copy()))
        Assert.StartsWith("Slide 2/2: Diapo 2 (Page-1)" & vbLf, Run(host, "click ButtonNouvelle", "click ButtonNouvelle"))
        Assert.StartsWith("Slide 1/1: Diapo 1 (Page-1)" & vbLf, Run(host, "window 1"))
        Assert.StartsWith("Slide 2/2: Diapo 2 (Page-1)" & vbLf, Run(host, "window 2"))
    End Sub

    ''' <summary>
    ''' Only shape A lies inside slide 1's view; nothing lies inside slide 2's, so its placeholder
    ''' stays.
    ''' </summary>
    <Theory>
    <InlineData("Button1", "Object")>
    <InlineData("ButtonExport", "Picture")>
    Public Sub ObjectAndImagePasteTheShapesInsideEachSlidesView(ByVal button As String, ByVal kind As String)
        Dim host As VisioHost = TwoSlides(Copy(), "5 10 3 2")
        Run(host, "click ButtonDebut")
        Assert.Equal("Slide 1" & vbLf & "  Title """" 36 20 648 90" & vbLf &
                     "Slide 2" & vbLf & "  Title ""Diapo 1 (Page-1)"" 36 20 648 90" & vbLf & "  " & kind & " of A """" 36 126 144 360" & vbLf &
                     "Slide 3" & vbLf & "  Title ""Diapo 2 (Page-2)"" 36 20 648 90" & vbLf & "  Placeholder """" 36 126 648 360" & vbLf, Outline(host, button))
        ' The export applies every slide, then the current one again.
        Assert.Contains("Page-1, view 0 10 5 4,", host.State())
    End Sub

    <Fact>
    Public Sub CapturesPutsEachSlidesCaptureUnderTheDocumentsName()
        Dim file As String = Copy()
        Dim host As VisioHost = TwoSlides(file, "5 10 3 2")
        Run(host, "click ButtonDebut")
        Assert.Equal("Slide 1" & vbLf & "  Title """ & Path.GetFileName(file) & """ 36 20 648 90" & vbLf &
                     "Slide 2" & vbLf & "  Title ""Diapo 1 (Page-1)"" 36 20 648 90" & vbLf & "  Picture """" 36 126 648 360 600x400 px" & vbLf &
                     "Slide 3" & vbLf & "  Title ""Diapo 2 (Page-2)"" 36 20 648 90" & vbLf & "  Picture """" 36 126 648 360 600x400 px" & vbLf, Outline(host, "Button2"))
        Assert.Contains("Page-1, view 0 10 5 4,", host.State())
    End Sub

    ''' <summary>
    ''' Opens the slides dialog, does there what use does with its controls, found by name, and
    ''' returns the state that Ok leaves. Ok is clicked whatever happens, so that a fault can't leave
    ''' the dialog waiting.
    ''' </summary>
    Private Shared Function Dialog(ByVal host As VisioHost, ByVal use As Action(Of Func(Of String, Control))) As String
        Dim failure As Exception = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim form As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "FormPrez" AndAlso f.Visible)
                If form Is Nothing Then Return
                timer.Stop()
                Dim control = Function(name As String) form.Controls.Find(name, True)(0)
                Try
                    use(control)
                Catch ex As Exception
                    failure = ex
                Finally
                    CType(control("ButtonOk"), Button).PerformClick()
                End Try
            End Sub
        timer.Start()
        Dim state As String = Run(host, "click GroupNavig")
        Assert.Null(failure)
        Return state
    End Function

    ''' <summary>
    ''' Renames slide 1, deletes slide 2, types a presentation title, hides a layer of slide 3 and
    ''' drags slide 3 onto the first place; what the dialog shows is read while it is open. Then
    ''' deletes the current slide, the last one, which leaves nothing selected.
    ''' </summary>
    <Fact>
    Public Sub DialogEditsAndReordersTheSlides()
        Dim host As New VisioHost(Copy())
        Run(host, "view 0 10 5 4", "click ButtonNouvelle", "click ButtonNouvelle", "page Page-2", "click ButtonNouvelle")
        Dim selectedAtOpen As Integer = -1, movedThumbnail As String = Nothing
        Dim state As String = Dialog(host,
            Sub(control)
                Dim list As ListView = control("ListView1")
                Dim pick = Sub(i As Integer)
                               list.SelectedIndices.Clear()
                               list.Items(i).Selected = True
                           End Sub
                selectedAtOpen = list.SelectedIndices(0)
                pick(0)
                control("TextBoxTitreDiapo").Text = "Start"
                pick(1)
                CType(control("Button2"), Button).PerformClick()
                control("TextBoxTitre").Text = "Tour"
                pick(1)
                CType(control("ListViewCalques"), ListView).Items(1).Checked = False
                Dim target As Rectangle = list.Items(0).Bounds
                Dim drop As Point = list.PointToScreen(New Point(target.X + 5, target.Y + 5))
                GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {New DragEventArgs(Nothing, 0, drop.X, drop.Y, DragDropEffects.Move, DragDropEffects.Move)})
                movedThumbnail = list.Items(0).ImageKey
            End Sub)
        Assert.Equal(2, selectedAtOpen)
        Assert.Equal("3", movedThumbnail)
        Assert.StartsWith("Slide 1/2: Diapo 3 (Page-2)" & vbLf, state)
        Assert.EndsWith("visible layers: Furniture", state)
        Assert.StartsWith("Slide 2/2: Start" & vbLf, Run(host, "click ButtonSuiv"))
        Assert.StartsWith("Slide 1" & vbLf & "  Title ""Tour""", Outline(host, "Button2"))
        Assert.StartsWith("Slide 1/1: Diapo 3 (Page-2)" & vbLf, Dialog(host, Sub(control) CType(control("Button2"), Button).PerformClick()))
    End Sub

End Class
