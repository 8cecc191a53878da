Imports System.Xml
Imports Microsoft.Office.Interop.PowerPoint
Imports Visio = Microsoft.Office.Interop.Visio

''' <summary>
''' The add-in's shared state and the routines behind the ribbon, each acting on the presentation
''' of the drawing in the active window.
''' </summary>
Module VisioPrez

    Public WithEvents oApp As Visio.Application
    Public oFormPrez As FormPrez
    ''' <summary>
    ''' One presentation per open drawing, keyed by the document's ID.
    ''' </summary>
    Public oColPrez As New ColPrez
    Public oPrez As ClassPrez

    ''' <summary>
    ''' Makes the active drawing's presentation the current one, read from the drawing the first
    ''' time.
    ''' </summary>
    Private Sub oApp_WindowActivated(ByVal Window As Visio.Window) Handles oApp.WindowActivated
        Dim oDoc As Visio.Document = Window.Document
        If Not oColPrez.Contains(oDoc.ID) Then
            Dim oNouvelle As New ClassPrez
            oNouvelle.DocID = oDoc.ID
            If oDoc.SolutionXMLElementExists("VisioPrez") Then oNouvelle.XML = oDoc.SolutionXMLElement("VisioPrez")
            oColPrez.Add(oDoc.ID, oNouvelle)
        End If
        oPrez = oColPrez(oDoc.ID)
        oPrez.UpdateRibbon()
    End Sub

    Private Sub oApp_BeforeDocumentSave(ByVal Doc As Visio.Document) Handles oApp.BeforeDocumentSave
        Doc.SolutionXMLElement("VisioPrez") = oColPrez(Doc.ID).XML
    End Sub

    Public Function CaptureEcran(ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer, ByVal Height As Integer) As Image
        Dim oImage As New Bitmap(Width, Height)
        Using g As Graphics = Graphics.FromImage(oImage)
            g.CopyFromScreen(Left, Top, 0, 0, oImage.Size)
        End Using
        Return oImage
    End Function

    ''' <summary>
    ''' Adds a child element Nom holding Valeur as its text.
    ''' </summary>
    Public Sub AjoutePropXML(ByVal oXmlDoc As XmlDocument, ByVal oElement As XmlElement, ByVal Nom As String, ByVal Valeur As String)
        oElement.AppendChild(oXmlDoc.CreateElement(Nom)).InnerText = Valeur
    End Sub

    Public Function GetPropXML(ByVal oElement As XmlElement, ByVal Nom As String) As String
        Return oElement(Nom).InnerText
    End Function

    Public Function GetPropXMLINT(ByVal oElement As XmlElement, ByVal Nom As String) As Integer
        Return CInt(GetPropXML(oElement, Nom))
    End Function

    Public Function GetPropXMLDBL(ByVal oElement As XmlElement, ByVal Nom As String) As Double
        Return CDbl(GetPropXML(oElement, Nom))
    End Function

    Public Function GetPropXMLBool(ByVal oElement As XmlElement, ByVal Nom As String) As Boolean
        Return CBool(GetPropXML(oElement, Nom))
    End Function

    Public Sub NouvelleDiapo()
        oPrez.NouvelleDiapo()
    End Sub

    Public Sub SupprimerDiapo()
        oPrez.SupprimerDiapo()
    End Sub

    Public Sub AllerDebut()
        oPrez.AllerDebut()
    End Sub

    Public Sub AllerDiapoPrecedente()
        oPrez.AllerPrecedente()
    End Sub

    Public Sub AllerDiapoSuivante()
        oPrez.AllerSuivante()
    End Sub

    Public Sub AllerFin()
        oPrez.AllerFin()
    End Sub

    Public Sub EditPrez()
        If oFormPrez Is Nothing Then oFormPrez = New FormPrez
        oPrez.Edit()
    End Sub

    Public Sub ExporterPowerPoint(ByVal Modele As String, ByVal DataType As PpPasteDataType)
        oPrez.ExporterPP(Modele, DataType)
    End Sub

    Public Sub ExporterPowerPoint_Captures(ByVal Modele As String)
        oPrez.ExporterPP_Capture(Modele)
    End Sub

End Module
