Imports Microsoft.Office.Interop.Visio
Imports Tools = Microsoft.Office.Tools
Imports Microsoft.VisualStudio.Tools.Applications


Partial Public Class ThisAddIn

    ''' <summary>
    ''' Visio window collections start at 1, so this focuses the first open window, if Visio
    ''' started with one.
    ''' </summary>
    Private Sub ThisAddIn_Startup() Handles Me.Startup
        'Donne le focus pour accrocher la gestion de l'activation du document
        If Application.Windows.Count > 0 Then Application.Windows.Item(1).Focus()

    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown

    End Sub

End Class
