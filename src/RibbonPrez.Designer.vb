Partial Class RibbonPrez
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New(Globals.Factory.GetRibbonFactory())

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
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

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim RibbonDialogLauncherImpl1 As Microsoft.Office.Tools.Ribbon.RibbonDialogLauncher = Me.Factory.CreateRibbonDialogLauncher
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RibbonPrez))
        Dim RibbonDropDownItemImpl1 As Microsoft.Office.Tools.Ribbon.RibbonDropDownItem = Me.Factory.CreateRibbonDropDownItem
        Me.Tab1 = Me.Factory.CreateRibbonTab
        Me.GroupNavig = Me.Factory.CreateRibbonGroup
        Me.ButtonDebut = Me.Factory.CreateRibbonButton
        Me.ButtonPrec = Me.Factory.CreateRibbonButton
        Me.ButtonNouvelle = Me.Factory.CreateRibbonButton
        Me.ButtonSupprimer = Me.Factory.CreateRibbonButton
        Me.ButtonSuiv = Me.Factory.CreateRibbonButton
        Me.ButtonFin = Me.Factory.CreateRibbonButton
        Me.GroupExport = Me.Factory.CreateRibbonGroup
        Me.Box1 = Me.Factory.CreateRibbonBox
        Me.Button1 = Me.Factory.CreateRibbonButton
        Me.ButtonExport = Me.Factory.CreateRibbonButton
        Me.Button2 = Me.Factory.CreateRibbonButton
        Me.Box2 = Me.Factory.CreateRibbonBox
        Me.Label1 = Me.Factory.CreateRibbonLabel
        Me.DropDownModele = Me.Factory.CreateRibbonDropDown
        Me.GroupDiapo = Me.Factory.CreateRibbonGroup
        Me.LabelDiapo = Me.Factory.CreateRibbonLabel
        Me.LabelTitre = Me.Factory.CreateRibbonLabel
        Me.Tab1.SuspendLayout()
        Me.GroupNavig.SuspendLayout()
        Me.GroupExport.SuspendLayout()
        Me.Box1.SuspendLayout()
        Me.Box2.SuspendLayout()
        Me.GroupDiapo.SuspendLayout()
        '
        'Tab1
        '
        Me.Tab1.ControlId.ControlIdType = Microsoft.Office.Tools.Ribbon.RibbonControlIdType.Office
        Me.Tab1.Groups.Add(Me.GroupNavig)
        Me.Tab1.Groups.Add(Me.GroupExport)
        Me.Tab1.Groups.Add(Me.GroupDiapo)
        Me.Tab1.Label = "VisioPrez"
        Me.Tab1.Name = "Tab1"
        '
        'GroupNavig
        '
        Me.GroupNavig.DialogLauncher = RibbonDialogLauncherImpl1
        Me.GroupNavig.Items.Add(Me.ButtonDebut)
        Me.GroupNavig.Items.Add(Me.ButtonPrec)
        Me.GroupNavig.Items.Add(Me.ButtonNouvelle)
        Me.GroupNavig.Items.Add(Me.ButtonSupprimer)
        Me.GroupNavig.Items.Add(Me.ButtonSuiv)
        Me.GroupNavig.Items.Add(Me.ButtonFin)
        Me.GroupNavig.Label = "Slides"
        Me.GroupNavig.Name = "GroupNavig"
        '
        'ButtonDebut
        '
        Me.ButtonDebut.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.ButtonDebut.Image = CType(resources.GetObject("ButtonDebut.Image"), System.Drawing.Image)
        Me.ButtonDebut.Label = "First"
        Me.ButtonDebut.Name = "ButtonDebut"
        Me.ButtonDebut.ShowImage = True
        '
        'ButtonPrec
        '
        Me.ButtonPrec.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.ButtonPrec.Image = CType(resources.GetObject("ButtonPrec.Image"), System.Drawing.Image)
        Me.ButtonPrec.Label = "Prev"
        Me.ButtonPrec.Name = "ButtonPrec"
        Me.ButtonPrec.ShowImage = True
        '
        'ButtonNouvelle
        '
        Me.ButtonNouvelle.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.ButtonNouvelle.Image = CType(resources.GetObject("ButtonNouvelle.Image"), System.Drawing.Image)
        Me.ButtonNouvelle.Label = "New"
        Me.ButtonNouvelle.Name = "ButtonNouvelle"
        Me.ButtonNouvelle.ShowImage = True
        '
        'ButtonSupprimer
        '
        Me.ButtonSupprimer.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.ButtonSupprimer.Image = CType(resources.GetObject("ButtonSupprimer.Image"), System.Drawing.Image)
        Me.ButtonSupprimer.Label = "Del"
        Me.ButtonSupprimer.Name = "ButtonSupprimer"
        Me.ButtonSupprimer.ShowImage = True
        '
        'ButtonSuiv
        '
        Me.ButtonSuiv.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.ButtonSuiv.Image = CType(resources.GetObject("ButtonSuiv.Image"), System.Drawing.Image)
        Me.ButtonSuiv.Label = "Next"
        Me.ButtonSuiv.Name = "ButtonSuiv"
        Me.ButtonSuiv.ShowImage = True
        '
        'ButtonFin
        '
        Me.ButtonFin.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.ButtonFin.Image = CType(resources.GetObject("ButtonFin.Image"), System.Drawing.Image)
        Me.ButtonFin.Label = "Last"
        Me.ButtonFin.Name = "ButtonFin"
        Me.ButtonFin.ShowImage = True
        '
        'GroupExport
        '
        Me.GroupExport.Items.Add(Me.Box1)
        Me.GroupExport.Items.Add(Me.Box2)
        Me.GroupExport.Label = "PowerPoint"
        Me.GroupExport.Name = "GroupExport"
        '
        'Box1
        '
        Me.Box1.BoxStyle = Microsoft.Office.Tools.Ribbon.RibbonBoxStyle.Vertical
        Me.Box1.Items.Add(Me.Button1)
        Me.Box1.Items.Add(Me.ButtonExport)
        Me.Box1.Items.Add(Me.Button2)
        Me.Box1.Name = "Box1"
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Label = "Object"
        Me.Button1.Name = "Button1"
        Me.Button1.ShowImage = True
        '
        'ButtonExport
        '
        Me.ButtonExport.Image = CType(resources.GetObject("ButtonExport.Image"), System.Drawing.Image)
        Me.ButtonExport.Label = "Image"
        Me.ButtonExport.Name = "ButtonExport"
        Me.ButtonExport.ShowImage = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Label = "Captures"
        Me.Button2.Name = "Button2"
        Me.Button2.ShowImage = True
        '
        'Box2
        '
        Me.Box2.BoxStyle = Microsoft.Office.Tools.Ribbon.RibbonBoxStyle.Vertical
        Me.Box2.Items.Add(Me.Label1)
        Me.Box2.Items.Add(Me.DropDownModele)
        Me.Box2.Name = "Box2"
        '
        'Label1
        '
        Me.Label1.Label = "Template"
        Me.Label1.Name = "Label1"
        '
        'DropDownModele
        '
        RibbonDropDownItemImpl1.Label = "None"
        Me.DropDownModele.Items.Add(RibbonDropDownItemImpl1)
        Me.DropDownModele.Label = "Template"
        Me.DropDownModele.Name = "DropDownModele"
        Me.DropDownModele.ShowLabel = False
        '
        'GroupDiapo
        '
        Me.GroupDiapo.Items.Add(Me.LabelDiapo)
        Me.GroupDiapo.Items.Add(Me.LabelTitre)
        Me.GroupDiapo.Label = "Actual slide"
        Me.GroupDiapo.Name = "GroupDiapo"
        '
        'LabelDiapo
        '
        Me.LabelDiapo.Label = "0/0"
        Me.LabelDiapo.Name = "LabelDiapo"
        '
        'LabelTitre
        '
        Me.LabelTitre.Label = "Titre"
        Me.LabelTitre.Name = "LabelTitre"
        '
        'RibbonPrez
        '
        Me.Name = "RibbonPrez"
        Me.RibbonType = "Microsoft.Visio.Drawing"
        Me.Tabs.Add(Me.Tab1)
        Me.Tab1.ResumeLayout(False)
        Me.Tab1.PerformLayout()
        Me.GroupNavig.ResumeLayout(False)
        Me.GroupNavig.PerformLayout()
        Me.GroupExport.ResumeLayout(False)
        Me.GroupExport.PerformLayout()
        Me.Box1.ResumeLayout(False)
        Me.Box1.PerformLayout()
        Me.Box2.ResumeLayout(False)
        Me.Box2.PerformLayout()
        Me.GroupDiapo.ResumeLayout(False)
        Me.GroupDiapo.PerformLayout()

    End Sub

    Friend WithEvents Tab1 As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents ButtonNouvelle As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents ButtonSupprimer As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents GroupNavig As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents ButtonPrec As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents ButtonSuiv As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents GroupExport As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents ButtonExport As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents ButtonDebut As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents ButtonFin As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents LabelDiapo As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents GroupDiapo As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents LabelTitre As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents Button1 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents DropDownModele As Microsoft.Office.Tools.Ribbon.RibbonDropDown
    Friend WithEvents Button2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Box1 As Microsoft.Office.Tools.Ribbon.RibbonBox
    Friend WithEvents Box2 As Microsoft.Office.Tools.Ribbon.RibbonBox
    Friend WithEvents Label1 As Microsoft.Office.Tools.Ribbon.RibbonLabel


End Class

<System.CodeDom.Compiler.GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0"), _
 System.Diagnostics.DebuggerNonUserCode()> _
Friend NotInheritable Class ThisRibbonCollection
    Inherits Microsoft.Office.Tools.Ribbon.RibbonCollectionBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Friend ReadOnly Property RibbonPrez() As RibbonPrez
        Get
            Return Me.GetRibbon(Of RibbonPrez)()
        End Get
    End Property

    Friend Sub New(ByVal factory As Microsoft.Office.Tools.Ribbon.RibbonFactory)
        MyBase.New(factory)
    End Sub

End Class
