' Holds one document's slide show: a title, two PowerPoint file settings, and an ordered list of
' ClassDiapo slides with a current position in Index, where -1 means no current slide. Inserting,
' deleting and moving between slides change Index, then re-apply the current slide and refresh the
' ribbon through Appliquer and UpdateRibbon. The four Aller methods first call ReprendreDiapo so
' the slide being left is captured again. The XML property turns the whole show into a SolutionXML
' string and rebuilds it from one. Edit round-trips the slides through a dialog list, and both
' export methods build a PowerPoint presentation with a title slide followed by one slide per
' ClassDiapo.
Imports System.Xml
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.PowerPoint
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Visio = Microsoft.Office.Interop.Visio

Public Class ClassPrez

    ''' <summary>
    ''' Key under which ColPrez stores this object; Clear resets it to 0.
    ''' </summary>
    Public DocID As Integer
    Public Titre As String = ""

    Public ModelePP As String = ""
    Public PresentationPP As String

    ''' <summary>
    ''' Untyped list of ClassDiapo items, so elements are cast with DirectCast or reached
    ''' late-bound; its order is the slide order used everywhere.
    ''' </summary>
    Public Diapos As New ArrayList
    ''' <summary>
    ''' Zero-based position of the current slide in Diapos, or -1 when there is none; the methods
    ''' below keep it within 0..Count-1 or at -1.
    ''' </summary>
    Public Index As Integer = -1

    ''' <summary>
    ''' Titre, ModelePP and PresentationPP are left as they are.
    ''' </summary>
    Sub Clear()
        DocID = 0
        Diapos.Clear()
        Index = -1
    End Sub

    ''' <summary>
    ''' Returns the smallest positive integer not yet used as a slide ID: with IDs 1, 2 and 4 the
    ''' loop stops at 3.
    ''' </summary>
    Function NewDiapoID() As Integer
        Dim col As New Collection
        For Each obj As ClassDiapo In Diapos
            ' The ID is stored as a string key, so two slides with the same ID make Collection.Add
            ' throw an ArgumentException.
            col.Add(obj.ID, obj.ID)
        Next
        Dim id As Integer = 1
        Do While col.Contains(id)
            id += 1
        Loop
        Return id
    End Function

    ''' <summary>
    ''' Get builds a SolutionXML document from the show; Set replaces the title, the PowerPoint
    ''' settings and every slide from such a string.
    ''' </summary>
    Property XML() As String
        Get
            'Sauvegarde en XML

            Dim xmlDoc As New XmlDocument
            Dim xmlele As XmlElement
            xmlele = xmlDoc.CreateElement("SolutionXML")
            xmlDoc.AppendChild(xmlele)
            Dim xmlname As XmlAttribute, xmlns As XmlAttribute
            xmlname = xmlDoc.CreateAttribute("Name")
            xmlname.Value = "VisioPrez"
            xmlele.Attributes.Append(xmlname)
            xmlns = xmlDoc.CreateAttribute("xmlns:MyNamespace")
            xmlns.Value = "http://MySchemaUrl..."
            xmlele.Attributes.Append(xmlns)

            AjoutePropXML(xmlDoc, xmlele, "Titre", Titre)
            AjoutePropXML(xmlDoc, xmlele, "ModelePP", ModelePP)
            ' Slide elements follow the three properties in list order, so reading them back keeps
            ' the slide order.
            AjoutePropXML(xmlDoc, xmlele, "PresentationPP", PresentationPP)

            Dim Child As XmlElement
            For Each diapo As ClassDiapo In Diapos
                Child = diapo.ToXMLElement(xmlDoc)
                xmlele.AppendChild(Child)
            Next

            ' InnerXml gives the markup without any XML declaration.
            Return xmlDoc.InnerXml
        End Get
        Set(ByVal value As String)

            Dim xmlDoc As New XmlDocument
            ' With no resolver, LoadXml fetches no external DTD or entity; malformed text throws
            ' and leaves every field unchanged.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(value)

            Dim el As XmlElement = xmlDoc.DocumentElement
            Titre = GetPropXML(el, "Titre")
            ModelePP = GetPropXML(el, "ModelePP")
            PresentationPP = GetPropXML(el, "PresentationPP")

            ' Index is not reset here, so the caller has to set it for the new list.
            Diapos.Clear()
            Dim diapo As ClassDiapo
            Dim eldiapo As XmlElement
            ' GetElementsByTagName finds Diapo elements at any depth below the root, in document
            ' order.
            For Each eldiapo In el.GetElementsByTagName("Diapo")
                ' ID 0 is a placeholder until FromXMLElement fills the slide from its element.
                diapo = New ClassDiapo(0)
                diapo.FromXMLElement(eldiapo)
                Diapos.Add(diapo)
            Next

        End Set
    End Property

    ''' <summary>
    ''' The new slide goes right after the current one and becomes current: with three slides and
    ''' Index 1 it is inserted at 2 and Index becomes 2; with Index -1 it goes first.
    ''' </summary>
    Public Sub NouvelleDiapo()
        If oApp.ActiveWindow Is Nothing Then Exit Sub
        Dim diapo As New ClassDiapo(NewDiapoID)
        diapo.Capturer()
        Diapos.Insert(Index + 1, diapo)
        Index += 1
        UpdateRibbon()
    End Sub

    Public Sub ReprendreDiapo()
        ' VB's And evaluates both sides; neither has side effects, so the result is the same as
        ' with AndAlso.
        If Not oApp.ActiveWindow Is Nothing And Index <> -1 Then
            DirectCast(Diapos(Index), ClassDiapo).Capturer()
        End If
    End Sub

    Public Sub SupprimerDiapo()
        If Index <> -1 Then
            ' The slide that followed now sits at Index, so it becomes current; removing the last
            ' one clamps Index back, and removing the only slide leaves -1.
            Diapos.RemoveAt(Index)
            If Index > Diapos.Count - 1 Then Index = Diapos.Count - 1
        End If
        Appliquer()
    End Sub

    Public Sub AllerDebut()
        If Diapos.Count > 0 Then
            ReprendreDiapo()
            Index = 0
            Appliquer()
        Else
            ' With no slides nothing is applied and the ribbon is not refreshed.
            Index = -1
        End If
    End Sub

    Public Sub AllerFin()
        If Diapos.Count > 0 Then
            ReprendreDiapo()
            Index = Diapos.Count - 1
            Appliquer()
        End If
    End Sub

    Public Sub AllerPrecedente()
        If Index > 0 Then
            ReprendreDiapo()
            Index -= 1
            Appliquer()
        End If
    End Sub

    Public Sub AllerSuivante()
        ' From Index -1 with slides present this moves to the first slide.
        If Diapos.Count > 0 And Index < Diapos.Count - 1 Then
            ReprendreDiapo()
            Index += 1
            Appliquer()
        End If
    End Sub

    ''' <summary>
    ''' Applies only the slide at Index, then refreshes the ribbon even when there is none.
    ''' </summary>
    Private Sub Appliquer()
        If Index <> -1 Then
            DirectCast(Diapos(Index), ClassDiapo).Appliquer()
        End If
        UpdateRibbon()
    End Sub

    Public Sub Edit()
        If Diapos.Count > 0 Then
            ReprendreDiapo()

            oFormPrez.Clear()
            oFormPrez.TextBoxTitre.Text = Titre

            ' Counts the items as they are added so the one matching Index is selected and
            ' scrolled into view.
            Dim i As Integer = -1
            For Each diapo As ClassDiapo In Diapos
                ' A slide with no thumbnail yet is applied so its images can be produced before it
                ' is listed.
                If diapo.GetThumbnail Is Nothing Then
                    diapo.Appliquer()
                    diapo.UpdateImages()
                End If
                ' The image key is the slide ID, and the list item names the same key, which ties
                ' each row to its thumbnail.
                oFormPrez.ImageList2.Images.Add(diapo.ID.ToString, diapo.GetThumbnail)
                Dim item As ListViewItem = oFormPrez.ListView1.Items.Add(diapo.ID.ToString, diapo.Titre, diapo.ID.ToString)
                item.Tag = diapo
                i += 1
                If i = Index Then
                    item.Selected = True
                    item.EnsureVisible()
                End If
            Next

            oFormPrez.ShowDialog()
            Titre = oFormPrez.TextBoxTitre.Text
            ' Slides are rebuilt from the list after the dialog, so rows reordered, removed or
            ' renamed there carry over into Diapos.
            Diapos.Clear()
            For Each item As ListViewItem In oFormPrez.ListView1.Items
                Dim diapo As ClassDiapo = item.Tag
                diapo.Titre = item.Text
                Diapos.Add(diapo)
            Next
            ' Without a selection, Index keeps its old value, clamped to the slides left: with three
            ' slides at Index 2 and one deleted, Index 1; with none left, -1.
            If oFormPrez.ListView1.SelectedIndices.Count > 0 Then Index = oFormPrez.ListView1.SelectedIndices(0)
            If Index > Diapos.Count - 1 Then Index = Diapos.Count - 1

            UpdateRibbon()
        Else
            MsgBox("This document contains no VisioPrez Slide.")
        End If
    End Sub

    Public Sub ExporterPP(ByVal Modele As String, ByVal DataType As PpPasteDataType)

        Try

            Dim PowerPointApp As PowerPoint.Application
            ' Created late by its ProgId and used as a PowerPoint application.
            PowerPointApp = CreateObject("PowerPoint.Application")

            System.Windows.Forms.Application.DoEvents()

            PowerPointApp.Visible = MsoTriState.msoTrue
            PowerPointApp.WindowState = PpWindowState.ppWindowNormal

            Dim PP As PowerPoint.Presentation
            If My.Computer.FileSystem.FileExists(Modele) Then
                ' Opens the model file as an untitled copy with a window, so saving does not
                ' overwrite it; without the file a blank presentation is used.
                PP = PowerPointApp.Presentations.Open(Modele, MsoTriState.msoFalse, MsoTriState.msoTrue, MsoTriState.msoTrue)
            Else
                PP = PowerPointApp.Presentations.Add(MsoTriState.msoCTrue)
            End If
            Dim iPlan As Integer = 1
            ' Slide 1 holds the show title; the loop adds each ClassDiapo after it, iPlan counting
            ' positions from 2.
            Dim diapo As PowerPoint.Slide = PP.Slides.Add(iPlan, PpSlideLayout.ppLayoutTitleOnly)
            diapo.Shapes.Title.TextFrame.TextRange.Text = Titre

            Dim tempfile As String = My.Computer.FileSystem.GetTempFileName
            Dim pngfile As String = tempfile & ".png"

            Dim vDiapo As ClassDiapo
            For Each vDiapo In Diapos
                iPlan += 1
                Dim sld As PowerPoint.Slide = PP.Slides.Add(iPlan, PpSlideLayout.ppLayoutObject)
                sld.Select()
                ' In the object layout Shapes(1) is the title and Shapes(2) the content
                ' placeholder used below.
                sld.Shapes(1).TextFrame.TextRange.Text = vDiapo.Titre

                vDiapo.Appliquer()
                'Sélection des bonnes formes
                Dim vSel As Visio.Selection = oApp.ActivePage.CreateSelection(Visio.VisSelectionTypes.visSelTypeEmpty, Visio.VisSelectMode.visSelModeSkipSuper)
                Dim Left, Right, Top, Bottom As Double
                For Each shape As Visio.Shape In oApp.ActivePage.Shapes
                    shape.BoundingBox(1, Left, Top, Right, Bottom)
                    ' Picks the shapes whose bounding box lies inside the slide's rectangle, with
                    ' Top as its upper edge and the rectangle reaching down by vHeight.
                    If Left >= vDiapo.vLeft And Right <= vDiapo.vLeft + vDiapo.vWidth And Top <= vDiapo.vTop And Bottom > vDiapo.vTop - vDiapo.vHeight Then
                        vSel.Select(shape, Visio.VisSelectArgs.visSelect)
                    End If
                Next
                If vSel.Count > 0 Then
                    vSel.Copy()
                    ' Pastes in the format chosen by DataType and returns the pasted shapes for
                    ' placing.
                    Dim shpr As PowerPoint.ShapeRange = sld.Shapes.PasteSpecial(DataType, MsoTriState.msoFalse, , 0, , MsoTriState.msoFalse)
                    Dim ratio As Double = (sld.Shapes(2).Width / sld.Shapes(2).Height)
                    For Each shp As PowerPoint.Shape In shpr
                        shp.Left = sld.Shapes(2).Left
                        shp.Top = sld.Shapes(2).Top
                        Dim MargeX As Double = sld.Shapes(2).Width - shp.Width
                        Dim MargeY As Double = sld.Shapes(2).Height - shp.Height
                        ' Each pasted shape is moved to the placeholder's corner and grown along
                        ' one side: with a 600 by 400 placeholder (ratio 1.5) and a 300 by 100
                        ' shape, 300/1.5 = 200 is less than 300, so the width grows by 300.
                        If MargeX / ratio < MargeY Then
                            shp.Width += MargeX
                        Else
                            shp.Height += MargeY
                        End If
                    Next
                    ' The placeholder goes only when something was pasted; an empty frame leaves
                    ' it on the slide.
                    sld.Shapes(2).Delete()
                End If

            Next

            If My.Computer.FileSystem.FileExists(pngfile) Then My.Computer.FileSystem.DeleteFile(pngfile)
            My.Computer.FileSystem.DeleteFile(tempfile)
            PowerPointApp.Activate()
            PowerPointApp = Nothing

        Catch ex As Exception
            ' Any failure ends the export with a message; the presentation built so far stays
            ' open.
            MsgBox("Exportation error : " & ex.Message)
        End Try
        ' Each slide was applied for the export, so the current one comes back on the window.
        Appliquer()

    End Sub

    Public Sub ExporterPP_Capture(ByVal Modele As String)

        Try
            ' Every slide is applied and its images refreshed first, so the pictures reflect the
            ' current drawing.
            For Each diapoCapture As ClassDiapo In Diapos
                diapoCapture.Appliquer()
                diapoCapture.UpdateImages()
            Next

            Dim PowerPointApp As PowerPoint.Application
            PowerPointApp = CreateObject("PowerPoint.Application")

            System.Windows.Forms.Application.DoEvents()

            PowerPointApp.Visible = MsoTriState.msoTrue
            PowerPointApp.WindowState = PpWindowState.ppWindowNormal

            Dim PP As PowerPoint.Presentation
            If My.Computer.FileSystem.FileExists(Modele) Then
                PP = PowerPointApp.Presentations.Open(Modele, MsoTriState.msoFalse, MsoTriState.msoTrue, MsoTriState.msoTrue)
            Else
                PP = PowerPointApp.Presentations.Add(MsoTriState.msoCTrue)
            End If
            Dim iPlan As Integer = 1
            Dim diapo As PowerPoint.Slide = PP.Slides.Add(iPlan, PpSlideLayout.ppLayoutTitleOnly)
            ' An empty show title falls back to the active document's name.
            If Titre <> "" Then
                diapo.Shapes.Title.TextFrame.TextRange.Text = Titre
            Else
                diapo.Shapes.Title.TextFrame.TextRange.Text = oApp.ActiveDocument.Name
            End If

            ' GetTempFileName makes an empty file, deleted at the end; the picture goes to its name + .png.
            Dim tempfile As String = My.Computer.FileSystem.GetTempFileName
            Dim pngfile As String = tempfile & ".png"

            Dim vDiapo As ClassDiapo
            For Each vDiapo In Diapos
                ' Every slide reuses the same PNG file, overwriting the previous picture before it
                ' is inserted.
                vDiapo.GetImage.Save(pngfile)
                iPlan += 1
                Dim sld As PowerPoint.Slide = PP.Slides.Add(iPlan, PpSlideLayout.ppLayoutObject)
                sld.Shapes(1).TextFrame.TextRange.Text = vDiapo.Titre

                ' The placeholder's rectangle is kept before it is deleted, so the picture takes
                ' exactly its place and size.
                Dim vLeft As Single = sld.Shapes(2).Left
                Dim vTop As Single = sld.Shapes(2).Top
                Dim vWidth As Single = sld.Shapes(2).Width
                Dim vHeight As Single = sld.Shapes(2).Height

                sld.Shapes(2).Delete()

                ' The picture is embedded rather than linked, so the PNG can be deleted
                ' afterwards.
                sld.Shapes.AddPicture(pngfile, MsoTriState.msoFalse, MsoTriState.msoCTrue, vLeft, vTop, vWidth, vHeight)
            Next


            My.Computer.FileSystem.DeleteFile(pngfile)
            My.Computer.FileSystem.DeleteFile(tempfile)
            PowerPointApp.Activate()
            PowerPointApp = Nothing

        Catch ex As Exception
            MsgBox("Exportation error : " & ex.Message)
        End Try
        ' Each slide was applied for the export, so the current one comes back on the window.
        Appliquer()

    End Sub

    Sub UpdateRibbon()
        ' Shows the one-based position over the count, for example "2/5", or "0/0" for an empty
        ' show.
        Globals.Ribbons.RibbonPrez.LabelDiapo.Label = CStr(Index + 1) & "/" & CStr(Diapos.Count)
        If Index = -1 Then
            Globals.Ribbons.RibbonPrez.LabelTitre.Label = "None"
        Else
            Globals.Ribbons.RibbonPrez.LabelTitre.Label = CStr(Diapos(Index).Titre)
        End If

        ' All eight buttons follow the same rule: enabled only while at least one slide exists.
        Dim HasSlides As Boolean = Diapos.Count > 0
        Globals.Ribbons.RibbonPrez.ButtonDebut.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.ButtonFin.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.ButtonSuiv.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.ButtonPrec.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.ButtonExport.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.ButtonSupprimer.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.Button1.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.Button2.Enabled = HasSlides
    End Sub
End Class
