<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPrez
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPrez))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RenommerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupprimerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxTitre = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxTitreDiapo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ListViewCalques = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CheckBoxShowRulers = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowGrid = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowScrollBar = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowPageTab = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LabelGauche = New System.Windows.Forms.Label()
        Me.Labelhaut = New System.Windows.Forms.Label()
        Me.LabelLargeur = New System.Windows.Forms.Label()
        Me.LabelHauteur = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.AllowDrop = True
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.BackColor = System.Drawing.Color.White
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.LargeImageList = Me.ImageList2
        Me.ListView1.Location = New System.Drawing.Point(15, 67)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(335, 327)
        Me.ListView1.SmallImageList = Me.ImageList2
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Diapos"
        Me.ColumnHeader1.Width = 309
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(128, 72)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RenommerToolStripMenuItem, Me.SupprimerToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(134, 48)
        '
        'RenommerToolStripMenuItem
        '
        Me.RenommerToolStripMenuItem.Name = "RenommerToolStripMenuItem"
        Me.RenommerToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.RenommerToolStripMenuItem.Text = "Renommer"
        '
        'SupprimerToolStripMenuItem
        '
        Me.SupprimerToolStripMenuItem.Name = "SupprimerToolStripMenuItem"
        Me.SupprimerToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.SupprimerToolStripMenuItem.Text = "Supprimer"
        '
        'ButtonOk
        '
        Me.ButtonOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOk.Image = CType(resources.GetObject("ButtonOk.Image"), System.Drawing.Image)
        Me.ButtonOk.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonOk.Location = New System.Drawing.Point(539, 400)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(98, 23)
        Me.ButtonOk.TabIndex = 1
        Me.ButtonOk.Text = "Ok"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Presentation title"
        '
        'TextBoxTitre
        '
        Me.TextBoxTitre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxTitre.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TextBoxTitre.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxTitre.Location = New System.Drawing.Point(15, 25)
        Me.TextBoxTitre.Name = "TextBoxTitre"
        Me.TextBoxTitre.Size = New System.Drawing.Size(625, 13)
        Me.TextBoxTitre.TabIndex = 4
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.Location = New System.Drawing.Point(98, 400)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(97, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Delete All"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.Location = New System.Drawing.Point(15, 400)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(77, 23)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Delete"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(354, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Slide title"
        '
        'TextBoxTitreDiapo
        '
        Me.TextBoxTitreDiapo.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TextBoxTitreDiapo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxTitreDiapo.Location = New System.Drawing.Point(357, 67)
        Me.TextBoxTitreDiapo.Name = "TextBoxTitreDiapo"
        Me.TextBoxTitreDiapo.Size = New System.Drawing.Size(281, 13)
        Me.TextBoxTitreDiapo.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(356, 257)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Visible layers"
        '
        'ListViewCalques
        '
        Me.ListViewCalques.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListViewCalques.CheckBoxes = True
        Me.ListViewCalques.LargeImageList = Me.ImageList1
        Me.ListViewCalques.Location = New System.Drawing.Point(357, 273)
        Me.ListViewCalques.Name = "ListViewCalques"
        Me.ListViewCalques.Size = New System.Drawing.Size(278, 121)
        Me.ListViewCalques.SmallImageList = Me.ImageList1
        Me.ListViewCalques.TabIndex = 17
        Me.ListViewCalques.UseCompatibleStateImageBehavior = False
        Me.ListViewCalques.View = System.Windows.Forms.View.SmallIcon
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "calque")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(163, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Use drag-n-drop to reorder slides."
        '
        'CheckBoxShowRulers
        '
        Me.CheckBoxShowRulers.AutoSize = True
        Me.CheckBoxShowRulers.Location = New System.Drawing.Point(358, 94)
        Me.CheckBoxShowRulers.Name = "CheckBoxShowRulers"
        Me.CheckBoxShowRulers.Size = New System.Drawing.Size(56, 17)
        Me.CheckBoxShowRulers.TabIndex = 19
        Me.CheckBoxShowRulers.Text = "Rulers"
        Me.CheckBoxShowRulers.UseVisualStyleBackColor = True
        '
        'CheckBoxShowGrid
        '
        Me.CheckBoxShowGrid.AutoSize = True
        Me.CheckBoxShowGrid.Location = New System.Drawing.Point(359, 118)
        Me.CheckBoxShowGrid.Name = "CheckBoxShowGrid"
        Me.CheckBoxShowGrid.Size = New System.Drawing.Size(45, 17)
        Me.CheckBoxShowGrid.TabIndex = 20
        Me.CheckBoxShowGrid.Text = "Grid"
        Me.CheckBoxShowGrid.UseVisualStyleBackColor = True
        '
        'CheckBoxShowScrollBar
        '
        Me.CheckBoxShowScrollBar.AutoSize = True
        Me.CheckBoxShowScrollBar.Location = New System.Drawing.Point(456, 94)
        Me.CheckBoxShowScrollBar.Name = "CheckBoxShowScrollBar"
        Me.CheckBoxShowScrollBar.Size = New System.Drawing.Size(72, 17)
        Me.CheckBoxShowScrollBar.TabIndex = 21
        Me.CheckBoxShowScrollBar.Text = "Scrollbars"
        Me.CheckBoxShowScrollBar.UseVisualStyleBackColor = True
        '
        'CheckBoxShowPageTab
        '
        Me.CheckBoxShowPageTab.AutoSize = True
        Me.CheckBoxShowPageTab.Location = New System.Drawing.Point(456, 118)
        Me.CheckBoxShowPageTab.Name = "CheckBoxShowPageTab"
        Me.CheckBoxShowPageTab.Size = New System.Drawing.Size(78, 17)
        Me.CheckBoxShowPageTab.TabIndex = 22
        Me.CheckBoxShowPageTab.Text = "Pages Tab"
        Me.CheckBoxShowPageTab.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Left"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(129, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 13)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Top"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 13)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Width"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(129, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 13)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Height"
        '
        'LabelGauche
        '
        Me.LabelGauche.AutoSize = True
        Me.LabelGauche.ForeColor = System.Drawing.Color.DimGray
        Me.LabelGauche.Location = New System.Drawing.Point(6, 32)
        Me.LabelGauche.Name = "LabelGauche"
        Me.LabelGauche.Size = New System.Drawing.Size(13, 13)
        Me.LabelGauche.TabIndex = 27
        Me.LabelGauche.Text = "0"
        '
        'Labelhaut
        '
        Me.Labelhaut.AutoSize = True
        Me.Labelhaut.ForeColor = System.Drawing.Color.DimGray
        Me.Labelhaut.Location = New System.Drawing.Point(129, 32)
        Me.Labelhaut.Name = "Labelhaut"
        Me.Labelhaut.Size = New System.Drawing.Size(13, 13)
        Me.Labelhaut.TabIndex = 28
        Me.Labelhaut.Text = "0"
        '
        'LabelLargeur
        '
        Me.LabelLargeur.AutoSize = True
        Me.LabelLargeur.ForeColor = System.Drawing.Color.DimGray
        Me.LabelLargeur.Location = New System.Drawing.Point(6, 62)
        Me.LabelLargeur.Name = "LabelLargeur"
        Me.LabelLargeur.Size = New System.Drawing.Size(13, 13)
        Me.LabelLargeur.TabIndex = 29
        Me.LabelLargeur.Text = "0"
        '
        'LabelHauteur
        '
        Me.LabelHauteur.AutoSize = True
        Me.LabelHauteur.ForeColor = System.Drawing.Color.DimGray
        Me.LabelHauteur.Location = New System.Drawing.Point(129, 62)
        Me.LabelHauteur.Name = "LabelHauteur"
        Me.LabelHauteur.Size = New System.Drawing.Size(13, 13)
        Me.LabelHauteur.TabIndex = 30
        Me.LabelHauteur.Text = "0"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.LabelHauteur)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.LabelLargeur)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Labelhaut)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.LabelGauche)
        Me.GroupBox1.Location = New System.Drawing.Point(359, 141)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(279, 113)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Coordonnées de la vue"
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.Location = New System.Drawing.Point(217, 77)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(56, 23)
        Me.Button4.TabIndex = 32
        Me.Button4.Text = "Paste"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.Location = New System.Drawing.Point(150, 77)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(61, 23)
        Me.Button3.TabIndex = 31
        Me.Button3.Text = "Copy"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.UseVisualStyleBackColor = True
        '
        'FormPrez
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(649, 435)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CheckBoxShowPageTab)
        Me.Controls.Add(Me.CheckBoxShowScrollBar)
        Me.Controls.Add(Me.CheckBoxShowGrid)
        Me.Controls.Add(Me.CheckBoxShowRulers)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ListViewCalques)
        Me.Controls.Add(Me.TextBoxTitreDiapo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBoxTitre)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ListView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimumSize = New System.Drawing.Size(500, 400)
        Me.Name = "FormPrez"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Presentation's slides"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTitre As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RenommerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupprimerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTitreDiapo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ListViewCalques As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxShowRulers As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowGrid As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowScrollBar As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowPageTab As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LabelGauche As System.Windows.Forms.Label
    Friend WithEvents Labelhaut As System.Windows.Forms.Label
    Friend WithEvents LabelLargeur As System.Windows.Forms.Label
    Friend WithEvents LabelHauteur As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
