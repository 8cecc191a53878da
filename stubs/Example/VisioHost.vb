' Example host: does Visio's part of loading the add-in. It opens the drawing named on its command
' line, if any, in the Visio stand-in, creates ThisAddIn with that application and its ribbon,
' raises the ribbon's Load and the add-in's Startup, then reads typed commands, one a line, for what
' a user does in Visio, and after each prints the ribbon's slide labels and the active window.
Imports System.Globalization
Imports Microsoft.Office.Interop.Visio
Imports Microsoft.Office.Tools.Ribbon
Imports VisioPrezAddIn

Public Class VisioHost
    Public ReadOnly App As New Application
    Public ReadOnly AddIn As ThisAddIn
    Public ReadOnly Ribbon As RibbonBase

    ''' <summary>
    ''' With no fileName, Visio starts with no drawing open, as at its start screen.
    ''' </summary>
    Public Sub New(ByVal fileName As String)
        If fileName IsNot Nothing Then App.Documents.Open(fileName)
        AddIn = New ThisAddIn(App)
        Ribbon = AddIn.CreateRibbonObjects()(0)
        Ribbon.PerformLoad()
        AddIn.OnStartup()
    End Sub

    <STAThread>
    Public Shared Sub Main(ByVal args As String())
        Dim host As New VisioHost(args.FirstOrDefault())
        Console.WriteLine(host.State())
        Dim line As String = Console.ReadLine()
        Do While line IsNot Nothing AndAlso line.Trim() <> "quit"
            If line.Trim() <> "" Then Console.WriteLine(host.Execute(line))
            line = Console.ReadLine()
        Loop
        host.AddIn.OnShutdown()
    End Sub

    ''' <summary>
    ''' Runs one command and returns the state it leaves, or what went wrong:
    ''' click NAME | view LEFT TOP WIDTH HEIGHT | page NAME | option NAME VALUE | layer NAME 0|1 |
    ''' open FILE | window N | save
    ''' </summary>
    Public Function Execute(ByVal line As String) As String
        Dim words As String() = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim w As Window = App.ActiveWindow
        Try
            Select Case words(0)
                Case "click"
                    Dim c As RibbonControl = Control(words(1))
                    If TypeOf c Is RibbonGroup Then
                        CType(c, RibbonGroup).PerformDialogLauncherClick()
                    Else
                        CType(c, RibbonButton).PerformClick()
                    End If
                Case "view"
                    Dim v As Double() = words.Skip(1).Select(Function(s) Double.Parse(s, CultureInfo.InvariantCulture)).ToArray()
                    w.SetViewRect(v(0), v(1), v(2), v(3))
                Case "page"
                    w.Page = w.Document.Pages(words(1))
                Case "option"
                    If words(1) = "ShowToolbar" Then
                        App.ShowToolbar = CInt(words(2))
                    Else
                        CallByName(w, words(1), CallType.Let, words(2))
                    End If
                Case "layer"
                    w.Page.Layers(words(1))(VisLayerProperties.visLayerVisible).FormulaU = words(2)
                Case "open"
                    App.Documents.Open(words(1))
                Case "window"
                    App.Windows(CInt(words(1))).Activate()
                Case "save"
                    App.ActiveDocument.Save()
                Case Else
                    Return "Unknown command: " & line
            End Select
        Catch ex As Exception
            Return "Error: " & ex.Message
        End Try
        Return State()
    End Function

    ''' <summary>
    ''' The ribbon's slide labels and disabled buttons, then the active window, or "No window".
    ''' </summary>
    Public Function State() As String
        Dim disabled = {"ButtonDebut", "ButtonPrec", "ButtonNouvelle", "ButtonSupprimer", "ButtonSuiv", "ButtonFin", "Button1", "ButtonExport", "Button2"}.Where(Function(name) Not Control(name).Enabled)
        Dim slide As String = "Slide " & Control("LabelDiapo").Label & ": " & Control("LabelTitre").Label & If(disabled.Any(), ", disabled: " & String.Join(" ", disabled), "") & vbLf
        Dim w As Window = App.ActiveWindow
        If w Is Nothing Then Return slide & "No window"
        Dim l, t, width, height As Double
        w.GetViewRect(l, t, width, height)
        Dim visible = w.Page.Layers.Where(Function(layer) layer(VisLayerProperties.visLayerVisible).FormulaU <> "0").Select(Function(layer) layer.Name)
        Return slide & String.Format(CultureInfo.InvariantCulture, "Window {0} ({1}): {2}, view {3} {4} {5} {6}, rulers {7} grid {8} scrollbars {9} guides {10} page tabs {11} toolbar {12}, visible layers: {13}",
            App.Windows.IndexOf(w) + 1, w.Document.Name, w.Page.Name, l, t, width, height,
            w.ShowRulers, w.ShowGrid, w.ShowScrollBars, w.ShowGuides, w.ShowPageTabs, App.ShowToolbar, String.Join(" ", visible))
    End Function

    ''' <summary>
    ''' The ribbon control of that Name, in any tab, group or box.
    ''' </summary>
    Public Function Control(ByVal name As String) As RibbonControl
        Return Find(Ribbon.Tabs.SelectMany(Function(tab) tab.Groups), name)
    End Function

    Private Shared Function Find(ByVal controls As IEnumerable(Of RibbonControl), ByVal name As String) As RibbonControl
        For Each c As RibbonControl In controls
            If c.Name = name Then Return c
            Dim inner As RibbonControl = Find(c.Items, name)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function
End Class
