' Stores one presentation slide as a snapshot of the Visio window: the page shown, the view
' rectangle, display toggles and each layer's visibility, plus a screen capture and a thumbnail.
' Capturer reads this state from the running application held in VisioPrez.oApp and then calls
' UpdateImages, while Appliquer pushes the stored state back into Visio. ToXMLElement and
' FromXMLElement round-trip the same fields through an XmlDocument, with each layer written as a
' nested Calque element by ClassCalque. The images are never serialized, so they exist only after
' a capture in the current session.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Visio
Imports Microsoft.VisualBasic

Imports System.Xml
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms

''' <summary>
''' Holds one layer's name and visibility, serialized as a Calque element with two properties.
''' </summary>
Public Class ClassCalque
    Public Nom As String = ""
    Public Visible As Boolean = True
    Public Function ToXMLElement(ByRef oXmlDoc As XmlDocument) As XmlElement
        Dim oXmlElement As XmlElement = oXmlDoc.CreateElement("Calque")
        AjoutePropXML(oXmlDoc, oXmlElement, "Nom", Me.Nom)
        ' The Boolean is written as its ToString text and read back by GetPropXMLBool in
        ' FromXMLElement.
        AjoutePropXML(oXmlDoc, oXmlElement, "Visible", Me.Visible.ToString)
        Return oXmlElement
    End Function
    Public Sub FromXMLElement(ByVal oElement As XmlElement)
        Me.Nom = GetPropXML(oElement, "Nom")
        Me.Visible = GetPropXMLBool(oElement, "Visible")
    End Sub
End Class


Public Class ClassDiapo

    Public ID As Integer
    Public Titre As String
    Public PageName As String
    Public vTop As Double
    Public vLeft As Double
    Public vWidth As Double
    Public vHeight As Double
    ''' <summary>
    ''' The Show* fields copy Visio display settings as integers; the constructor sets each to -1,
    ''' the Visual Basic value of True, until Capturer or FromXMLElement overwrites them.
    ''' </summary>
    Public ShowRulers As Integer
    Public ShowGrid As Int16
    Public ShowScrollBars As Integer
    Public ShowGuides As Integer
    Public ShowToolbar As Integer
    Public ShowPageTab As Integer
    ''' <summary>
    ''' Appliquer looks entries up by layer name, so names act as keys here.
    ''' </summary>
    Public Calques As ColCalques

    ''' <summary>
    ''' Kept in memory only; UpdateImages replaces and disposes them, and the getters return Nothing
    ''' until a capture succeeds.
    ''' </summary>
    Private FullImage As Image
    Private ThumbnailImage As Image

    Public Sub New(ByVal iID As Integer)
        Me.ID = iID
        Me.Titre = ""
        Me.PageName = ""
        Me.vTop = 0
        Me.vLeft = 0
        Me.vWidth = 1
        Me.vHeight = 1
        Me.ShowRulers = -1
        Me.ShowGrid = -1
        Me.ShowScrollBars = -1
        Me.ShowGuides = -1
        Me.ShowToolbar = -1
        Me.ShowPageTab = -1
        Me.FullImage = Nothing
        Me.ThumbnailImage = Nothing

        Calques = New ColCalques()
    End Sub


    Public Function ToXMLElement(ByRef oXmlDoc As XmlDocument) As XmlElement
        Dim oXmlElement As XmlElement = oXmlDoc.CreateElement("Diapo")
        AjoutePropXML(oXmlDoc, oXmlElement, "ID", Me.ID)
        AjoutePropXML(oXmlDoc, oXmlElement, "Titre", Me.Titre)
        AjoutePropXML(oXmlDoc, oXmlElement, "PageName", Me.PageName)
        ' Doubles go through ToString, which follows the current culture's decimal separator.
        AjoutePropXML(oXmlDoc, oXmlElement, "vTop", Me.vTop.ToString)
        AjoutePropXML(oXmlDoc, oXmlElement, "vLeft", Me.vLeft.ToString)
        AjoutePropXML(oXmlDoc, oXmlElement, "vWidth", Me.vWidth.ToString)
        AjoutePropXML(oXmlDoc, oXmlElement, "vHeight", Me.vHeight.ToString)
        AjoutePropXML(oXmlDoc, oXmlElement, "ShowRulers", Me.ShowRulers.ToString)
        AjoutePropXML(oXmlDoc, oXmlElement, "ShowGrid", Me.ShowGrid.ToString)
        AjoutePropXML(oXmlDoc, oXmlElement, "ShowScrollBars", Me.ShowScrollBars.ToString)
        AjoutePropXML(oXmlDoc, oXmlElement, "ShowGuides", Me.ShowGuides.ToString)
        AjoutePropXML(oXmlDoc, oXmlElement, "ShowToolbar", Me.ShowToolbar.ToString)
        AjoutePropXML(oXmlDoc, oXmlElement, "ShowPageTab", Me.ShowPageTab.ToString)

        ' Ajoute les calques...
        For Each oCalque As ClassCalque In Me.Calques
            ' Layers are appended after all properties, in the collection's order.
            oXmlElement.AppendChild(oCalque.ToXMLElement(oXmlDoc))
        Next
        Return oXmlElement
    End Function

    Public Sub FromXMLElement(ByVal oElement As XmlElement)
        Me.ID = GetPropXMLINT(oElement, "ID")
        Me.Titre = GetPropXML(oElement, "Titre")
        Me.PageName = GetPropXML(oElement, "PageName")
        Me.vTop = GetPropXMLDBL(oElement, "vTop")
        Me.vLeft = GetPropXMLDBL(oElement, "vLeft")
        Me.vWidth = GetPropXMLDBL(oElement, "vWidth")
        Me.vHeight = GetPropXMLDBL(oElement, "vHeight")
        Me.ShowRulers = GetPropXMLINT(oElement, "ShowRulers")
        Me.ShowGrid = GetPropXMLINT(oElement, "ShowGrid")
        Me.ShowScrollBars = GetPropXMLINT(oElement, "ShowScrollBars")
        Me.ShowGuides = GetPropXMLINT(oElement, "ShowGuides")
        Me.ShowToolbar = GetPropXMLINT(oElement, "ShowToolbar")
        Me.ShowPageTab = GetPropXMLINT(oElement, "ShowPageTab")

        ' GetElementsByTagName matches Calque elements at any depth below this element, not only
        ' direct children.
        Dim nlCalques As XmlNodeList = oElement.GetElementsByTagName("Calque")
        ' Clearing first makes a reload replace the layer list instead of appending to it.
        Me.Calques.Clear()
        Dim oCalque As ClassCalque
        For Each oNode As XmlNode In nlCalques
            oCalque = New ClassCalque()
            oCalque.FromXMLElement(oNode)
            Me.Calques.Add(oCalque)
        Next
    End Sub

    Public Function GetImage() As Image
        Return Me.FullImage
    End Function

    Public Function GetThumbnail() As Image
        Return Me.ThumbnailImage
    End Function

    Public Sub Capturer()
        If VisioPrez.oApp Is Nothing Then
            Exit Sub
        End If

        ' The toolbar setting is read before the window check, so with no active window only
        ' ShowToolbar is updated.
        Me.ShowToolbar = VisioPrez.oApp.ShowToolbar
        If VisioPrez.oApp.ActiveWindow Is Nothing Then
            Exit Sub
        End If

        System.Windows.Forms.Application.DoEvents()

        Me.ShowRulers = VisioPrez.oApp.ActiveWindow.ShowRulers
        Me.ShowGrid = VisioPrez.oApp.ActiveWindow.ShowGrid
        Me.ShowScrollBars = VisioPrez.oApp.ActiveWindow.ShowScrollBars
        Me.ShowGuides = VisioPrez.oApp.ActiveWindow.ShowGuides
        Me.ShowPageTab = VisioPrez.oApp.ActiveWindow.ShowPageTabs
        Me.PageName = VisioPrez.oApp.ActiveWindow.Page.Name
        ' A title is generated only when empty, so a recapture keeps a title set earlier; for
        ' example ID 3 on page "Page-1" gives "Diapo 3 (Page-1)".
        If Me.Titre = "" Then
            Me.Titre = "Diapo " & Me.ID.ToString & " (" & Me.PageName & ")"
        End If

        ' Fills the four view fields by reference; the argument order matches the SetViewRect call
        ' in Appliquer, which restores the same area.
        VisioPrez.oApp.ActiveWindow.GetViewRect(Me.vLeft, Me.vTop, Me.vWidth, Me.vHeight)

        Dim oCalque As ClassCalque
        ' Only layers of the active page are recorded; the list is rebuilt from scratch on each
        ' capture.
        Me.Calques.Clear()
        For Each oLayer As Layer In VisioPrez.oApp.ActivePage.Layers
            oCalque = New ClassCalque()
            oCalque.Nom = oLayer.Name
            ' A layer counts as visible unless the formula in its visibility cell is exactly "0".
            ' Appliquer writes "1" or "0" back to the same cell.
            oCalque.Visible = (oLayer(VisLayerProperties.visLayerVisible).FormulaU <> "0")
            Me.Calques.Add(oCalque)
        Next

        UpdateImages()
    End Sub

    ''' <summary>
    ''' The capture origin is the sum of the application window and drawing window positions, so the
    ''' drawing window's position is treated as relative to the application window. For example, an
    ''' application window at (100, 50) and a drawing window at (20, 80) give a capture starting at
    ''' (120, 130), sized like the drawing window.
    ''' </summary>
    Public Sub UpdateImages()
        If VisioPrez.oApp Is Nothing Then
            Exit Sub
        End If

        Dim iLeftVisio, iTopVisio, iWidthVisio, iHeightVisio As Int32
        Dim iLeftDrawing, iTopDrawing, iWidthDrawing, iHeightDrawing As Int32

        ' Activating and pumping messages before measuring lets pending window updates finish
        ' before the screen is read.
        VisioPrez.oApp.ActiveWindow.Activate()
        System.Windows.Forms.Application.DoEvents()

        VisioPrez.oApp.Window.GetWindowRect(iLeftVisio, iTopVisio, iWidthVisio, iHeightVisio)
        VisioPrez.oApp.ActiveWindow.GetWindowRect(iLeftDrawing, iTopDrawing, iWidthDrawing, iHeightDrawing)

        ' If the capture fails, both images keep their earlier values. If only the thumbnail
        ' fails, FullImage is already replaced. An image is disposed once it is replaced.
        Dim oOldImage As Image = Me.FullImage, oOldThumbnail As Image = Me.ThumbnailImage
        Try
            Me.FullImage = VisioPrez.CaptureEcran(iLeftVisio + iLeftDrawing, iTopVisio + iTopDrawing, iWidthDrawing, iHeightDrawing)
            If oOldImage IsNot Nothing Then oOldImage.Dispose()
            ' The thumbnail is always 128 by 72, whatever the aspect ratio of the captured area.
            Me.ThumbnailImage = Me.FullImage.GetThumbnailImage(128, 72, Nothing, System.IntPtr.Zero)
            If oOldThumbnail IsNot Nothing Then oOldThumbnail.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    Public Sub Appliquer()
        If VisioPrez.oApp Is Nothing Then
            Exit Sub
        End If

        ' The toolbar is applied before the document check, so it changes even when no document is
        ' open.
        VisioPrez.oApp.ShowToolbar = Me.ShowToolbar

        If VisioPrez.oApp.ActiveDocument Is Nothing Then
            Exit Sub
        End If

        Try
            ' Switching the page first makes the following settings and view rectangle apply to
            ' it; an unknown page name throws here, and the catch then skips every remaining step.
            VisioPrez.oApp.ActiveWindow.Page = VisioPrez.oApp.ActiveDocument.Pages(Me.PageName)

            VisioPrez.oApp.ActiveWindow.Activate()

            VisioPrez.oApp.ActiveWindow.ShowRulers = Me.ShowRulers
            VisioPrez.oApp.ActiveWindow.ShowScrollBars = Me.ShowScrollBars
            VisioPrez.oApp.ActiveWindow.ShowGuides = Me.ShowGuides
            VisioPrez.oApp.ActiveWindow.ShowPageTabs = Me.ShowPageTab
            VisioPrez.oApp.ActiveWindow.ShowGrid = Me.ShowGrid

            ' Restores the area recorded by GetViewRect in Capturer.
            VisioPrez.oApp.ActiveWindow.SetViewRect(Me.vLeft, Me.vTop, Me.vWidth, Me.vHeight)

            For Each oLayer As Layer In VisioPrez.oApp.ActivePage.Layers
                ' Layers on the page that were not recorded keep their current visibility.
                If Me.Calques.Contains(oLayer.Name) Then
                    If Me.Calques(oLayer.Name).Visible Then
                        oLayer(VisLayerProperties.visLayerVisible).FormulaU = "1"
                    Else
                        oLayer(VisLayerProperties.visLayerVisible).FormulaU = "0"
                    End If
                End If
            Next

            ' Lets Visio process the queued changes before control returns.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception

        End Try

    End Sub

End Class
