' Stand-in for the Office add-in runtime (Microsoft.Office.Tools, Microsoft.Office.Tools.Ribbon)
' and the Office enums (Microsoft.Office.Core) that the add-in uses. The ribbon is kept in memory;
' the host raises its Load event and its clicks.
Namespace Microsoft.Office.Core
    ''' <summary>
    ''' Only three members of Office's MsoTriState are kept here; msoTriStateMixed and
    ''' msoTriStateToggle are left out.
    ''' </summary>
    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
        msoCTrue = 1
    End Enum

    Public Enum RibbonControlSize
        RibbonControlSizeRegular
        RibbonControlSizeLarge
    End Enum
End Namespace

Namespace Microsoft.Office.Tools
    ''' <summary>
    ''' The add-in's base: the host creates the add-in, takes its ribbons, then raises Startup.
    ''' </summary>
    Public Class AddInBase
        Public Event Startup(ByVal sender As Object, ByVal e As EventArgs)
        Public Event Shutdown(ByVal sender As Object, ByVal e As EventArgs)

        Public Overridable Function CreateRibbonObjects() As Ribbon.RibbonBase()
            Return New Ribbon.RibbonBase() {}
        End Function

        Public Sub OnStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Public Sub OnShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ApplicationFactory
        Private ReadOnly RibbonFactory As New Ribbon.RibbonFactory

        Public Function GetRibbonFactory() As Ribbon.RibbonFactory
            Return RibbonFactory
        End Function
    End Class
End Namespace

Namespace Microsoft.Office.Tools.Ribbon
    Public Enum RibbonControlIdType
        Custom
        Office
    End Enum

    Public Enum RibbonBoxStyle
        Horizontal
        Vertical
    End Enum

    Public Class RibbonUIEventArgs : Inherits EventArgs
    End Class

    Public Class RibbonControlEventArgs : Inherits EventArgs
    End Class

    Public Class RibbonControlId
        Public ControlIdType As RibbonControlIdType
    End Class

    Public Class RibbonControl
        Public Name As String = ""
        Public Label As String = ""
        Public Enabled As Boolean = True
        Public ShowLabel As Boolean = True
        Public ReadOnly Items As New List(Of RibbonControl)

        ''' <summary>
        ''' SuspendLayout, ResumeLayout and PerformLayout have empty bodies in this stub, since its
        ''' controls are plain fields in memory with nothing to lay out, while the Office ribbon
        ''' applies its layout when these run.
        ''' </summary>
        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(ByVal performLayout As Boolean)
        End Sub

        Public Sub PerformLayout()
        End Sub
    End Class

    Public Class RibbonTab : Inherits RibbonControl
        Public ReadOnly ControlId As New RibbonControlId
        Public ReadOnly Groups As New List(Of RibbonGroup)
    End Class

    Public Class RibbonDialogLauncher : Inherits RibbonControl
    End Class

    Public Class RibbonGroup : Inherits RibbonControl
        Public DialogLauncher As RibbonDialogLauncher
        Public Event DialogLauncherClick(ByVal sender As Object, ByVal e As RibbonControlEventArgs)

        Public Sub PerformDialogLauncherClick()
            If DialogLauncher IsNot Nothing Then RaiseEvent DialogLauncherClick(Me, New RibbonControlEventArgs)
        End Sub
    End Class

    Public Class RibbonBox : Inherits RibbonControl
        Public BoxStyle As RibbonBoxStyle
    End Class

    Public Class RibbonLabel : Inherits RibbonControl
    End Class

    Public Class RibbonButton : Inherits RibbonControl
        Public ControlSize As Microsoft.Office.Core.RibbonControlSize
        Public Image As System.Drawing.Image
        Public ShowImage As Boolean
        Public Event Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs)

        ''' <summary>
        ''' A disabled button takes no click.
        ''' </summary>
        Public Sub PerformClick()
            If Enabled Then RaiseEvent Click(Me, New RibbonControlEventArgs)
        End Sub
    End Class

    Public Class RibbonDropDownItem : Inherits RibbonControl
        Public Tag As Object
    End Class

    Public Class RibbonDropDown : Inherits RibbonControl
        Private Selected As RibbonDropDownItem

        ''' <summary>
        ''' The first item until another is chosen.
        ''' </summary>
        Public Property SelectedItem() As RibbonDropDownItem
            Get
                If Selected Is Nothing Then Return CType(Items.FirstOrDefault(), RibbonDropDownItem)
                Return Selected
            End Get
            Set(ByVal value As RibbonDropDownItem)
                Selected = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Makes the controls, and keeps the ribbons made with it for RibbonCollectionBase.
    ''' </summary>
    Public Class RibbonFactory
        Friend ReadOnly Ribbons As New List(Of RibbonBase)

        Public Function CreateRibbonTab() As RibbonTab
            Return New RibbonTab
        End Function

        Public Function CreateRibbonGroup() As RibbonGroup
            Return New RibbonGroup
        End Function

        Public Function CreateRibbonDialogLauncher() As RibbonDialogLauncher
            Return New RibbonDialogLauncher
        End Function

        Public Function CreateRibbonBox() As RibbonBox
            Return New RibbonBox
        End Function

        Public Function CreateRibbonButton() As RibbonButton
            Return New RibbonButton
        End Function

        Public Function CreateRibbonLabel() As RibbonLabel
            Return New RibbonLabel
        End Function

        Public Function CreateRibbonDropDown() As RibbonDropDown
            Return New RibbonDropDown
        End Function

        Public Function CreateRibbonDropDownItem() As RibbonDropDownItem
            Return New RibbonDropDownItem
        End Function
    End Class

    Public Class RibbonBase : Inherits System.ComponentModel.Component
        Public ReadOnly Factory As RibbonFactory
        Public Name As String = ""
        Public RibbonType As String = ""
        Public ReadOnly Tabs As New List(Of RibbonTab)
        Public Event Load(ByVal sender As Object, ByVal e As RibbonUIEventArgs)

        Public Sub New(ByVal factory As RibbonFactory)
            Me.Factory = factory
            factory.Ribbons.Add(Me)
        End Sub

        Public Sub PerformLoad()
            RaiseEvent Load(Me, New RibbonUIEventArgs)
        End Sub

        Public Sub PerformLayout()
        End Sub
    End Class

    Public Class RibbonCollectionBase
        Private ReadOnly Factory As RibbonFactory

        Public Sub New(ByVal factory As RibbonFactory)
            Me.Factory = factory
        End Sub

        ''' <summary>
        ''' The ribbon of that type made last, that is the one the host loaded last.
        ''' </summary>
        Public Function GetRibbon(Of T As RibbonBase)() As T
            Return Factory.Ribbons.OfType(Of T)().LastOrDefault()
        End Function
    End Class
End Namespace
