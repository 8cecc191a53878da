' A form manages a list of slides, where each ListView1 item's Tag holds a ClassDiapo and each
' item's ImageKey names its thumbnail in ImageList2. Selecting a slide loads its title, window
' options, view rectangle and the layers of its Visio page into the controls. It then calls
' Appliquer and refreshes the ribbon through UpdateRibbon. Edits made in the checkboxes and the
' layer list are written back both to the selected ClassDiapo and to the active Visio window or
' page. Drag-and-drop reorders slides, Button3 and Button4 copy one slide's view rectangle onto
' another, and the delete paths keep ImageList2 and ClipDiapo in step with the list.
Imports Microsoft.Office.Interop.Visio
Public Class FormPrez

    ''' <summary>
    ''' Holds the slide chosen by Button3 as the source for Button4's paste. Clear and
    ''' SupprimerCourant reset it so that a paste does not read from a slide that has been deleted.
    ''' </summary>
    Private ClipDiapo As ClassDiapo = Nothing

    ''' <summary>
    ''' Empties the thumbnails, the slide list, the layer list and the copy source in one step;
    ''' ToutSupprimer calls it after confirmation.
    ''' </summary>
    Public Sub Clear()
        ImageList2.Images.Clear()
        ListView1.Items.Clear()
        ListViewCalques.Items.Clear()
        ClipDiapo = Nothing
        Me.Refresh()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedItems.Count > 0 Then
            Dim CDiap As ClassDiapo = ListView1.SelectedItems(0).Tag
            TextBoxTitreDiapo.Text = CDiap.Titre
            Dim item As ListViewItem

            ' The layer list is emptied before the Try, so if the page lookup fails it stays empty
            ' instead of showing the previous slide's layers.
            ListViewCalques.Items.Clear()

            Dim v As Page = Nothing
            Try
                ' Any failure is swallowed, whether the page name is missing from the active
                ' document or a layer read fails. Appliquer and UpdateRibbon still run for the
                ' slide. The page is looked up after the options and view are shown, so they are
                ' this slide's even when its page is missing.

                CheckBoxShowRulers.Checked = (CDiap.ShowRulers = True)
                ' Setting these checkboxes raises their CheckedChanged handlers, which write the
                ' same values straight back to CDiap and the active window. Scroll bars count as
                ' shown only when the stored value is 5, which matches the 5 and 0 that the scroll
                ' bar handler stores.
                CheckBoxShowScrollBar.Checked = (CDiap.ShowScrollBars = 5)
                CheckBoxShowGrid.Checked = (CDiap.ShowGrid = True)
                CheckBoxShowPageTab.Checked = (CDiap.ShowPageTab = True)

                LabelGauche.Text = CDiap.vLeft.ToString
                Labelhaut.Text = CDiap.vTop.ToString
                LabelLargeur.Text = CDiap.vWidth.ToString
                LabelHauteur.Text = CDiap.vHeight.ToString

                v = VisioPrez.oApp.ActiveDocument.Pages(CDiap.PageName)
                For Each cal As Layer In v.Layers
                    Dim cc As ClassCalque = Nothing

                    ' A layer the slide already knows keeps its stored visibility. A new layer is
                    ' recorded with the page's current state, where only a formula of exactly "0"
                    ' means hidden, so a formula of "1" gives Visible = True.
                    If CDiap.Calques.Contains(cal.Name) Then
                        cc = CDiap.Calques.Item(cal.Name)
                    Else
                        cc = New ClassCalque
                        cc.Nom = cal.Name
                        cc.Visible = Not (cal(VisLayerProperties.visLayerVisible).FormulaU = "0")
                        CDiap.Calques.Add(cc)
                    End If

                    ' Checked is set before Tag, so the ItemChecked event raised here finds no tag
                    ' and does not write the value back to Visio.
                    item = ListViewCalques.Items.Add(cc.Nom, cc.Nom, "calque")
                    item.Checked = cc.Visible
                    item.Tag = cc
                Next
            Catch er As Exception
            End Try
            ' This runs even when the page lookup above failed.
            CDiap.Appliquer()
            UpdateRibbon()
        End If
    End Sub


    ''' <summary>
    ''' The slide counter shows the selected position over the total, so the third of five slides
    ''' gives "3/5" and no selection gives "0/5". The title label changes only when a slide is
    ''' selected, so otherwise it keeps its last text. The listed buttons are enabled exactly when
    ''' the list holds at least one slide, and DoEvents lets the ribbon repaint at once.
    ''' </summary>
    Public Sub UpdateRibbon()
        Dim x As Integer = -1
        Dim HasSlides As Boolean
        If ListView1.SelectedIndices.Count > 0 Then x = ListView1.SelectedIndices(0)
        Globals.Ribbons.RibbonPrez.LabelDiapo.Label = (x + 1).ToString & "/" & ListView1.Items.Count.ToString
        If x <> -1 Then
            Globals.Ribbons.RibbonPrez.LabelTitre.Label = ListView1.Items(x).Text
        End If
        HasSlides = ListView1.Items.Count > 0
        Globals.Ribbons.RibbonPrez.ButtonDebut.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.ButtonFin.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.ButtonSuiv.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.ButtonPrec.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.ButtonExport.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.ButtonSupprimer.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.Button1.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.Button2.Enabled = HasSlides
        Globals.Ribbons.RibbonPrez.PerformLayout()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub FormPrez_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' The first column fills the list's width minus 100 pixels.
        ListView1.Columns(0).Width = ListView1.Width - 100
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ListView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragDrop
        Dim n As Integer
        Dim dropItem As ListViewItem
        Dim i As Integer
        Dim pt As Point
        Dim SelIt() As ListViewItem
        Dim It As ListViewItem
        Dim It2 As ListViewItem
        Dim newIndex As Integer

        If ListView1.SelectedItems.Count = 0 Then Exit Sub

        pt = ListView1.PointToClient(New Point(e.X, e.Y))
        dropItem = ListView1.GetItemAt(pt.X, pt.Y)
        If dropItem Is Nothing Then
            Exit Sub
        End If

        n = dropItem.Index
        ' ReDim takes an upper bound, so the array has one slot more than the selection; only the
        ' first Count slots are filled and read.
        ReDim SelIt(ListView1.SelectedItems.Count)

        ' The selection is copied first because the Insert and Remove calls below change
        ' SelectedItems while the loop runs.
        For i = 0 To ListView1.SelectedItems.Count - 1
            SelIt(i) = ListView1.SelectedItems(i)
        Next i

        For i = 0 To ListView1.SelectedItems.Count - 1
            It = SelIt(i)
            newIndex = n
            ' Dropping a selected item onto itself ends the whole drop, so any remaining selected
            ' items are not moved.
            If newIndex = It.Index Then Exit Sub
            ' When moving down, the clone goes one past the target because removing the original
            ' afterwards shifts it back, so the item at 1 dropped on 3 is inserted at 4 and ends
            ' at 3. When moving up, n + i keeps the selected items in order, so items 4 and 5
            ' dropped on 1 land at 1 and 2.
            If It.Index < newIndex Then
                newIndex += 1
            Else
                newIndex = n + i
            End If

            It2 = It.Clone()
            ' Mono's Clone copies the image index but not the key that the thumbnails are listed by.
            It2.ImageKey = It.ImageKey
            ' The clone is inserted before the original is removed, so newIndex is counted in the
            ' list as it was before the removal.
            ListView1.Items.Insert(newIndex, It2)
            ListView1.Items.Remove(It)
        Next
    End Sub


    ''' <summary>
    ''' Only data offering the ListView's selected-item collection format, which is what ItemDrag
    ''' starts, gets the Move effect. For any other drag the effect is left unchanged.
    ''' </summary>
    Private Sub ListView1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragEnter

        Dim i As Integer

        For i = 0 To e.Data.GetFormats.Length - 1

            If e.Data.GetFormats()(i).Equals("System.Windows.Forms.ListView+SelectedListViewItemCollection") Then

                e.Effect = DragDropEffects.Move

            End If

        Next

    End Sub

    Private Sub ListView1_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListView1.ItemDrag
        ListView1.DoDragDrop(ListView1.SelectedItems, DragDropEffects.Move)
    End Sub


    ''' <summary>
    ''' When the deleted slide is the copy source, matched by its ID, ClipDiapo is cleared. The
    ''' slide's thumbnail is removed by its image key, and its Tag is cleared before the item itself
    ''' is removed.
    ''' </summary>
    Private Sub SupprimerCourant()
        If ListView1.SelectedItems.Count > 0 Then
            If ClipDiapo IsNot Nothing AndAlso ClipDiapo.ID = ListView1.SelectedItems(0).Tag.Id Then
                ClipDiapo = Nothing
            End If
            ImageList2.Images.RemoveByKey(ListView1.SelectedItems(0).ImageKey)
            ListView1.SelectedItems(0).Tag = Nothing
            ListView1.SelectedItems(0).Remove()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ToutSupprimer()
    End Sub

    Private Sub ToutSupprimer()
        ' Nothing is deleted unless the user answers OK.
        If MsgBox("Delete all slides?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question) = MsgBoxResult.Ok Then Clear()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SupprimerCourant()
    End Sub

    ''' <summary>
    ''' Renaming updates both the list text and ClassDiapo.Titre. The ribbon title changes only on
    ''' the next call to UpdateRibbon.
    ''' </summary>
    Private Sub TextBoxTitreDiapo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTitreDiapo.TextChanged
        If ListView1.SelectedItems.Count > 0 Then
            ListView1.SelectedItems(0).Text = TextBoxTitreDiapo.Text
            ListView1.SelectedItems(0).Tag.Titre = TextBoxTitreDiapo.Text
        End If
    End Sub

    Private Sub ListViewCalques_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewCalques.ItemChecked
        ' Items still being filled in have no Tag yet and are skipped. When no slide is selected,
        ' SelectedItems(0) throws and the Visio update is silently skipped, but cc.Visible has
        ' already changed.
        Dim cc As ClassCalque = e.Item.Tag
        If cc IsNot Nothing Then
            cc.Visible = e.Item.Checked
            Try
                Dim CDiap As ClassDiapo = ListView1.SelectedItems(0).Tag
                Dim v As Page = VisioPrez.oApp.ActiveDocument.Pages(CDiap.PageName)
                Dim cal As Layer = v.Layers(cc.Nom)
                ' The numbers -1 and 0 are written as formulas, and the loading code reads only
                ' "0" as hidden.
                If cc.Visible Then
                    cal(VisLayerProperties.visLayerVisible).FormulaU = -1
                Else
                    cal(VisLayerProperties.visLayerVisible).FormulaU = 0
                End If
            Catch er As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' With no slide selected, SelectedItems(0) throws and the change is ignored. Otherwise the
    ''' value is stored in the slide and applied to the active window when one exists, and the next
    ''' three handlers follow the same pattern.
    ''' </summary>
    Private Sub CheckBoxShowRulers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxShowRulers.CheckedChanged
        Try
            Dim CDiap As ClassDiapo = ListView1.SelectedItems(0).Tag
            CDiap.ShowRulers = CheckBoxShowRulers.Checked
            If VisioPrez.oApp.ActiveWindow IsNot Nothing Then VisioPrez.oApp.ActiveWindow.ShowRulers = CDiap.ShowRulers
        Catch er As Exception

        End Try
    End Sub

    Private Sub CheckBoxShowScrollBar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxShowScrollBar.CheckedChanged
        Try
            Dim CDiap As ClassDiapo = ListView1.SelectedItems(0).Tag
            If CheckBoxShowScrollBar.Checked Then
                CDiap.ShowScrollBars = 5
            Else
                CDiap.ShowScrollBars = 0
            End If
            If VisioPrez.oApp.ActiveWindow IsNot Nothing Then VisioPrez.oApp.ActiveWindow.ShowScrollBars = CDiap.ShowScrollBars
        Catch er As Exception

        End Try
    End Sub

    Private Sub CheckBoxShowGrid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxShowGrid.CheckedChanged
        Try
            Dim CDiap As ClassDiapo = ListView1.SelectedItems(0).Tag
            CDiap.ShowGrid = CheckBoxShowGrid.Checked
            If VisioPrez.oApp.ActiveWindow IsNot Nothing Then VisioPrez.oApp.ActiveWindow.ShowGrid = CDiap.ShowGrid
        Catch er As Exception

        End Try
    End Sub

    Private Sub CheckBoxShowPageTab_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxShowPageTab.CheckedChanged
        Try
            Dim CDiap As ClassDiapo = ListView1.SelectedItems(0).Tag
            CDiap.ShowPageTab = CheckBoxShowPageTab.Checked
            If VisioPrez.oApp.ActiveWindow IsNot Nothing Then VisioPrez.oApp.ActiveWindow.ShowPageTabs = (CDiap.ShowPageTab <> 0)
        Catch er As Exception

        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If ListView1.SelectedItems.Count > 0 Then
            ' This stores a reference rather than a copy, so later changes to that slide's view
            ' rectangle change what Button4 pastes.
            ClipDiapo = ListView1.SelectedItems(0).Tag
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Only the four view coordinates are copied; the window options and layers stay as they
        ' were. Without a selected slide or a copy source, the user is told to copy first.
        If ListView1.SelectedItems.Count > 0 And ClipDiapo IsNot Nothing Then

            If MsgBox("Make this slide's view similar to " & ClipDiapo.Titre & "?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Dim CDiap As ClassDiapo = ListView1.SelectedItems(0).Tag

                CDiap.vTop = ClipDiapo.vTop
                CDiap.vLeft = ClipDiapo.vLeft
                CDiap.vHeight = ClipDiapo.vHeight
                CDiap.vWidth = ClipDiapo.vWidth

                LabelGauche.Text = CDiap.vLeft.ToString
                Labelhaut.Text = CDiap.vTop.ToString
                LabelLargeur.Text = CDiap.vWidth.ToString
                LabelHauteur.Text = CDiap.vHeight.ToString

                CDiap.Appliquer()
            End If
        Else
            MsgBox("You must first copy a slide view coordinates!")
        End If
    End Sub

End Class
