' Stand-in for IJCAD (a CAD system can't run here), so that ClickGET's GET job runs unchanged.
' It lists a drawing's objects numbered on its console and makes its windows as folders for the
' user32 stand-in (stubs/user32): the top window "IJCAD 2024 - [drawing.dxf]", its child
' "コマンドライン", that one's child (the control) and its child, the command text. What ClickGET
' sends with SendMessage(WM_COPYDATA) is read from the top window's input file as typed entries,
' each ended by a CR: SELECT, DXFOUT, SETVAR, {ESC}, or a system variable's name and its value.
' SELECT takes the objects' numbers typed on this console, one a line, until an empty line.
' Usage: MONO_IOMAP=all mono IJCAD.exe [drawing.dxf] [version]
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Text
Imports System.Threading
Imports netDxf
Imports netDxf.Entities

Module Program
    Private Root As String = Environment.GetEnvironmentVariable("USER32_WINDOWS")
    ' The top window, the command line, its control and the command text
    Private ReadOnly Windows As Long() = Enumerable.Range(1, 4).Select(Function(i) Process.GetCurrentProcess().Id * 10L + i).ToArray()
    Private ReadOnly Entries As New Queue(Of String)
    Private ReadOnly Picks As New ConcurrentQueue(Of String)
    Private ConsoleEnded As Boolean
    Private InputRead As Long
    Private Shown As String
    ' The previous selection, in pick order
    Private Selection As New List(Of EntityObject)

    Sub Main(args As String())
        If String.IsNullOrEmpty(Root) Then Root = "/tmp/user32-windows"
        Dim drawing As New DxfDocument()
        If args.Length > 0 Then drawing = DxfDocument.Load(args(0))
        Dim version As String = If(args.Length > 1, args(1), "2024")
        For n As Integer = 1 To drawing.Entities.All.Count
            Console.WriteLine($"{n,4}  {Describe(drawing.Entities.All(n - 1))}")
        Next

        Directory.CreateDirectory(Root)
        MakeWindow(0, "IJCAD " & version & If(args.Length > 0, " - [" & Path.GetFileName(args(0)) & "]", ""))
        MakeWindow(1, "コマンドライン")
        MakeWindow(2, "Control")
        MakeWindow(3, "コマンド: ")
        AddHandler Console.CancelKeyPress, Sub(sender, e) RemoveWindows()
        Dim reader As New Thread(
            Sub()
                Dim line As String = Console.ReadLine()
                While line IsNot Nothing
                    Picks.Enqueue(line)
                    line = Console.ReadLine()
                End While
                ConsoleEnded = True
            End Sub) With {.IsBackground = True}
        reader.Start()
        Try
            Run(drawing)
        Catch ex As EndOfStreamException
        Finally
            RemoveWindows()
        End Try
    End Sub

    ' The command loop; it ends with EndOfStreamException when the console is closed.
    Private Sub Run(drawing As DxfDocument)
        Do
            Dim command As String = NextEntry("コマンド: ")
            Select Case command.ToUpperInvariant()
                Case "SELECT"
                    SelectObjects(drawing)
                Case "DXFOUT"
                    Dim file As String = NextEntry("ファイル名を入力: ")
                    For Each prompt As String In {"オプション [オブジェクト(O)]: ", "オブジェクトを選択: ", "オブジェクトを選択: ", "オプション [バージョン(V)]: ", "バージョン: ", "精度: "}
                        NextEntry(prompt)
                    Next
                    Dim doc As New DxfDocument()
                    Selection.ForEach(AddressOf doc.Entities.Add)
                    doc.Save(file)
                    Console.WriteLine($"DXFOUT: {Selection.Count} 個のオブジェクトを {file} に書き出しました。")
                Case "SETVAR"
                    Dim name As String = NextEntry("変数名を入力: ")
                    Console.WriteLine($"{name} = {NextEntry(name & " の新しい値: ")}")
                Case "{ESC}", ""
                Case Else
                    Console.WriteLine($"{command} = {NextEntry(command & " の新しい値: ")}")
            End Select
        Loop
    End Sub

    ' The picks typed on the console, until an empty line; {ESC} sent by ClickGET cancels them.
    Private Sub SelectObjects(drawing As DxfDocument)
        Dim picked As New List(Of EntityObject)
        Console.WriteLine("オブジェクトを選択: 番号を 1 行に 1 つ、空行で終了")
        Show("オブジェクトを選択: ")
        Do
            ReadInput()
            If Entries.Count > 0 Then
                If Entries.Dequeue() = "{ESC}" Then
                    Console.WriteLine("*キャンセル*")
                    Return
                End If
            End If
            Dim line As String = Nothing
            If Picks.TryDequeue(line) Then
                Dim number As Integer
                If line.Trim() = "" Then
                    Selection = picked
                    Console.WriteLine($"{picked.Count} 個を選択しました。")
                    Return
                ElseIf Integer.TryParse(line.Trim(), number) AndAlso number >= 1 AndAlso number <= drawing.Entities.All.Count Then
                    picked.Add(drawing.Entities.All(number - 1))
                Else
                    Console.WriteLine($"{line}: その番号のオブジェクトはありません。")
                End If
            ElseIf ConsoleEnded Then
                Throw New EndOfStreamException()
            Else
                Thread.Sleep(100)
            End If
        Loop
    End Sub

    ' The next entry ClickGET sent; while there is none, the prompt shows in the command text.
    Private Function NextEntry(prompt As String) As String
        Do
            ReadInput()
            If Entries.Count > 0 Then Return Entries.Dequeue()
            If ConsoleEnded Then Throw New EndOfStreamException()
            Show(prompt)
            Thread.Sleep(100)
        Loop
    End Function

    ' Takes the strings appended to the top window's input file, one a line: entries ended by a CR,
    ' and a last one without it ({ESC}).
    Private Sub ReadInput()
        Dim file As String = Path.Combine(Root, CStr(Windows(0)), "input")
        If Not IO.File.Exists(file) Then Return
        Dim sent As String
        Using stream As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            If stream.Length <= InputRead Then Return
            stream.Position = InputRead
            Dim bytes(CInt(stream.Length - InputRead) - 1) As Byte
            stream.Read(bytes, 0, bytes.Length)
            Dim complete As Integer = Array.LastIndexOf(bytes, CByte(10)) + 1
            InputRead += complete
            sent = Encoding.UTF8.GetString(bytes, 0, complete)
        End Using
        For Each line As String In sent.Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            Dim parts As String() = line.Split(ControlChars.Cr)
            For k As Integer = 0 To parts.Length - 1
                If k < parts.Length - 1 OrElse parts(k) <> "" Then Entries.Enqueue(parts(k))
            Next
        Next
    End Sub

    Private Sub Show(prompt As String)
        If prompt = Shown Then Return
        Dim file As String = Path.Combine(Root, CStr(Windows(3)), "text")
        IO.File.WriteAllText(file & ".new", prompt)
        IO.File.Replace(file & ".new", file, Nothing)
        Shown = prompt
    End Sub

    ' A window folder is filled under another name, then renamed, so no reader sees it half made.
    Private Sub MakeWindow(index As Integer, text As String)
        Dim folder As String = Path.Combine(Root, ".new" & Windows(index))
        Directory.CreateDirectory(folder)
        IO.File.WriteAllText(Path.Combine(folder, "text"), text)
        If index > 0 Then IO.File.WriteAllText(Path.Combine(folder, "parent"), CStr(Windows(index - 1)))
        Directory.Move(folder, Path.Combine(Root, CStr(Windows(index))))
        If index = 3 Then Shown = text
    End Sub

    Private Sub RemoveWindows()
        For Each handle As Long In Windows
            Dim folder As String = Path.Combine(Root, CStr(handle))
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
    End Sub

    Private Function Describe(entity As EntityObject) As String
        Select Case entity.CodeName
            Case "LINE"
                Dim line As Line = DirectCast(entity, Line)
                Return $"線分 ({line.StartPoint.X}, {line.StartPoint.Y}) - ({line.EndPoint.X}, {line.EndPoint.Y})"
            Case "CIRCLE"
                Dim circle As Circle = DirectCast(entity, Circle)
                Return $"円 中心 ({circle.Center.X}, {circle.Center.Y}) 半径 {circle.Radius}"
            Case "ARC"
                Dim arc As Arc = DirectCast(entity, Arc)
                Return $"円弧 中心 ({arc.Center.X}, {arc.Center.Y}) 半径 {arc.Radius}"
            Case "POINT"
                Return $"点 ({DirectCast(entity, Point).Position.X}, {DirectCast(entity, Point).Position.Y})"
            Case "TEXT"
                Return $"文字 ""{DirectCast(entity, Text).Value}"""
            Case "MTEXT"
                Return $"マルチテキスト ""{DirectCast(entity, MText).Value}"""
            Case Else
                Return $"ポリライン 頂点 {DirectCast(entity, Polyline2D).Vertexes.Count}"
        End Select
    End Function
End Module
