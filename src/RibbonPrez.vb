' Turns ribbon events into calls to slide-editing, navigation and export routines, keeping no
' state of its own. Six buttons call routines that take no arguments. The three export buttons
' read the Tag of the item chosen in DropDownModele and pass it on, so the chosen template decides
' what they export.
Imports Outil = Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop.PowerPoint

Public Class RibbonPrez

    ''' <summary>
    ''' Nothing happens at load, so the ribbon's controls keep their designer settings until a
    ''' click.
    ''' </summary>
    Private Sub RibbonPrez_Load(ByVal sender As System.Object, ByVal e As Outil.RibbonUIEventArgs) Handles MyBase.Load

    End Sub

    Private Sub ButtonNouvelle_Click(ByVal sender As System.Object, ByVal e As Outil.RibbonControlEventArgs) Handles ButtonNouvelle.Click
        NouvelleDiapo()
    End Sub

    Private Sub ButtonSupprimer_Click(ByVal sender As System.Object, ByVal e As Outil.RibbonControlEventArgs) Handles ButtonSupprimer.Click
        SupprimerDiapo()
    End Sub

    Private Sub ButtonDebut_Click(ByVal sender As System.Object, ByVal e As Outil.RibbonControlEventArgs) Handles ButtonDebut.Click
        AllerDebut()
    End Sub

    Private Sub ButtonPrec_Click(ByVal sender As System.Object, ByVal e As Outil.RibbonControlEventArgs) Handles ButtonPrec.Click
        AllerDiapoPrecedente()
    End Sub

    Private Sub ButtonSuiv_Click(ByVal sender As System.Object, ByVal e As Outil.RibbonControlEventArgs) Handles ButtonSuiv.Click
        AllerDiapoSuivante()
    End Sub

    Private Sub ButtonFin_Click(ByVal sender As System.Object, ByVal e As Outil.RibbonControlEventArgs) Handles ButtonFin.Click
        AllerFin()
    End Sub

    ''' <summary>
    ''' Handles ButtonExport, labelled Image, pasting each slide as a metafile picture.
    ''' </summary>
    Private Sub ButtonExport_Click(ByVal sender As System.Object, ByVal e As Outil.RibbonControlEventArgs) Handles ButtonExport.Click
        ' The Tag is read through Globals.Ribbons rather than Me, which reaches the same ribbon's
        ' dropdown.
        ExporterPowerPoint(Globals.Ribbons.RibbonPrez.DropDownModele.SelectedItem.Tag, PpPasteDataType.ppPasteMetafilePicture)
    End Sub

    Private Sub GroupNavig_DialogLauncherClick(ByVal sender As System.Object, ByVal e As Outil.RibbonControlEventArgs) Handles GroupNavig.DialogLauncherClick
        EditPrez()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As Outil.RibbonControlEventArgs) Handles Button1.Click
        ' This is the same call as ButtonExport with ppPasteOLEObject instead, so the two exports
        ' differ only in the paste data type.
        ExporterPowerPoint(Globals.Ribbons.RibbonPrez.DropDownModele.SelectedItem.Tag, PpPasteDataType.ppPasteOLEObject)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As Outil.RibbonControlEventArgs) Handles Button2.Click
        ' This export routine takes only the template Tag and no paste type.
        ExporterPowerPoint_Captures(Globals.Ribbons.RibbonPrez.DropDownModele.SelectedItem.Tag)
    End Sub
End Class
