Imports System.Threading
Imports System.Xml.Serialization

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test starts Form1 as the program does (its default instance, shown) and closes it at the end.
Public MustInherit Class FormTest
    Implements IDisposable

    Public Shared ReadOnly Here As String = AppDomain.CurrentDomain.BaseDirectory
    Public Shared ReadOnly SettingsFile As String = Path.Combine(Here, "Settings.xml")
    Protected Form As Form1

    Shared Sub New()
        ' The test domain's base lacks the trailing "/" that the program's own has under Mono.
        Dim setup As AppDomainSetup = CType(GetType(AppDomain).GetProperty("SetupInformationNoCopy", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(AppDomain.CurrentDomain), AppDomainSetup)
        If Not Here.EndsWith("/") Then setup.ApplicationBase = Here & "/"
    End Sub

    ' Writes the settings file; the update check reads a file that isn't there unless told otherwise.
    Protected Shared Sub WriteSettings(settings As App_Settings)
        If settings.UpdateUrl = New App_Settings().UpdateUrl Then settings.UpdateUrl = New Uri(Path.Combine(Here, "no-such-Version.xml")).AbsoluteUri
        Using writer As New StreamWriter(SettingsFile)
            Call New XmlSerializer(GetType(App_Settings)).Serialize(writer, settings)
        End Using
    End Sub

    Protected Function StartForm(Optional settings As App_Settings = Nothing) As Form1
        WriteSettings(If(settings, New App_Settings With {.Cadver = "2024"}))
        Return Restart()
    End Function

    ' Starts with the settings file as it is
    Protected Function Restart() As Form1
        ' As under Application.Run, awaits and the updater answer on this UI thread.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        ' A new program: no update handler left by an earlier form, no errors reported, no GET pending
        AutoUpdaterDotNET.AutoUpdater.ReportErrors = False
        Global.static_lib.Get_Flag = 0
        GetType(AutoUpdaterDotNET.AutoUpdater).GetField("CheckForUpdateEventEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        Form = Global.ClickGET.My.MyProject.Forms.Form1
        Form.Show()
        Pump(300)
        Return Form
    End Function

    Public Shared Sub Pump(milliseconds As Integer)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < until
    End Sub

    Public Shared Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 10)
        Dim until As Date = Now.AddSeconds(seconds)
        While Not condition()
            If Now > until Then Throw New TimeoutException()
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ' Answers the next modal dialog (a message box or a file dialog) from a timer, as a user would;
    ' disposing the timer stops waiting.
    Public Shared Function Answer(action As Action(Of Form)) As Windows.Forms.Timer
        Dim timer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                   If dialog Is Nothing Then Return
                                   timer.Dispose()
                                   action(dialog)
                               End Sub
        timer.Start()
        Return timer
    End Function

    ' The text of a Mono message box
    Public Shared Function MessageText(dialog As Form) As String
        Return CStr(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog))
    End Function

    ' Types a file name into a Mono file dialog and presses Open or Save
    Public Shared Sub ChooseFile(dialog As Form, file As String)
        dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
        DirectCast(dialog.AcceptButton, Button).PerformClick()
    End Sub

    ' Writes an AutoCAD 2000 DXF in Shift-JIS of the given entities, each "TYPE|code|value|code|value…"
    Public Shared Function WriteDxf(ParamArray entities As String()) As String
        Dim file As String = Path.Combine(Here, "drawing.dxf")
        Dim lines As New List(Of String) From {"0", "SECTION", "2", "HEADER", "9", "$ACADVER", "1", "AC1015", "9", "$DWGCODEPAGE", "3", "ANSI_932", "0", "ENDSEC", "0", "SECTION", "2", "ENTITIES"}
        For Each entity As String In entities
            lines.Add("0")
            lines.AddRange(entity.Split("|"c))
        Next
        lines.AddRange({"0", "ENDSEC", "0", "EOF"})
        IO.File.WriteAllLines(file, lines, Text.Encoding.GetEncoding(932))
        Return file
    End Function

    ' DXF Load: chooses the file in the dialog and waits for the list of counts
    Protected Sub LoadDxf(file As String)
        Answer(Sub(dialog) ChooseFile(dialog, file))
        Form.Btn_DXFLoad.PerformClick()
        WaitFor(Function() Form.ListView1.Items(0).SubItems.Count > 1)
    End Sub

    ' Clicks a type in the list and waits for its table's columns
    Protected Sub ShowType(index As Integer, ParamArray columns As String())
        Dim before As Object = Form.DGV_Object.DataSource
        Form.ListView1.SelectedIndices.Clear()
        Form.ListView1.Items(index).Selected = True
        WaitFor(Function() Form.DGV_Object.DataSource IsNot before)
        Assert.Equal(columns, Form.DGV_Object.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Name))
    End Sub

    Protected Function Column(grid As DataGridView, name As String) As String()
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(name).FormattedValue)).ToArray()
    End Function

    ' Calls a control's protected On<Event>, as the input that raises the event would
    Public Shared Sub Raise(control As Control, method As String, e As EventArgs)
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    Public Shared Function ReadShiftJis(file As String) As String()
        Return IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(932))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing AndAlso Not Form.IsDisposed Then Form.Close()
        Pump(50)
    End Sub
End Class

' Window folders for the user32 stand-in, in a folder of their own
Public Class CadWindows
    Implements IDisposable

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "user32-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Root)
        Environment.SetEnvironmentVariable("USER32_WINDOWS", Root)
    End Sub

    Public Sub Make(handle As Integer, text As String, parent As Integer)
        Directory.CreateDirectory(Path.Combine(Root, CStr(handle)))
        File.WriteAllText(Path.Combine(Root, CStr(handle), "text"), text)
        If parent <> 0 Then File.WriteAllText(Path.Combine(Root, CStr(handle), "parent"), CStr(parent))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
    End Sub
End Class

' The IJCAD stand-in on a drawing (Nothing: no file open), with window folders of its own;
' the objects picked are typed on its console.
Public Class CadStandIn
    Implements IDisposable

    Private ReadOnly windows As New CadWindows()
    Private ReadOnly cad As Process

    Public Sub New(drawing As String)
        Dim info As New ProcessStartInfo("mono", $"IJCAD.exe {If(drawing Is Nothing, "", $"""{drawing}""")}") With {
            .WorkingDirectory = FormTest.Here, .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        cad = Process.Start(info)
        cad.BeginOutputReadLine()
        FormTest.WaitFor(Function() Directory.GetDirectories(windows.Root).Length = 4)
    End Sub

    Public Sub Pick(ParamArray numbers As Integer())
        For Each number As Integer In numbers
            cad.StandardInput.WriteLine(number)
        Next
        cad.StandardInput.WriteLine()
    End Sub

    ' Ends the stand-in as closing its console does; it removes its windows.
    Public Sub Dispose() Implements IDisposable.Dispose
        cad.StandardInput.Close()
        cad.WaitForExit(10000)
        windows.Dispose()
    End Sub
End Class
