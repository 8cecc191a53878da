Partial Public Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddInBase

    Friend Application As Microsoft.Office.Interop.Visio.Application

    ''' <summary>
    ''' The host hands its Visio application to the add-in it loads.
    ''' </summary>
    Public Sub New(ByVal application As Microsoft.Office.Interop.Visio.Application)
        Me.Application = application
        VisioPrez.oApp = application
    End Sub

    Public Overrides Function CreateRibbonObjects() As Microsoft.Office.Tools.Ribbon.RibbonBase()
        Return New Microsoft.Office.Tools.Ribbon.RibbonBase() {New RibbonPrez()}
    End Function

End Class

Friend NotInheritable Class Globals
    Friend Shared ReadOnly Factory As New Microsoft.Office.Tools.ApplicationFactory
    Friend Shared ReadOnly Ribbons As New ThisRibbonCollection(Factory.GetRibbonFactory())
End Class
