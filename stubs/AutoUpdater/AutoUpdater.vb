' Stand-in for AutoUpdater.NET (not served here), with only what ClickGET calls, written from its
' callers. Start reads an update XML, <item><version>…</version><url>…</url></item>, in the
' background and answers on the caller's UI thread: through CheckForUpdateEvent when it has a
' handler, else with its own dialog, which downloads the update (a shell script), starts it and
' closes the program.
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml

Public Class UpdateInfoEventArgs
    Inherits EventArgs
    Public Property IsUpdateAvailable As Boolean
    Public Property CurrentVersion As Version
    Public Property InstalledVersion As Version
    Public Property DownloadURL As String
    Public Property [Error] As Exception
End Class

Public Class AutoUpdater
    Public Delegate Sub CheckForUpdateEventHandler(args As UpdateInfoEventArgs)
    Public Shared Event CheckForUpdateEvent As CheckForUpdateEventHandler
    Public Shared ReportErrors As Boolean

    ' The running program's version is that of the assembly calling Start.
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Sub Start(url As String)
        Dim installed As Version = Assembly.GetCallingAssembly().GetName().Version
        Dim context As SynchronizationContext = If(SynchronizationContext.Current, New SynchronizationContext())
        ThreadPool.QueueUserWorkItem(
            Sub(state)
                Dim args As New UpdateInfoEventArgs With {.InstalledVersion = installed}
                Try
                    Dim xml As New XmlDocument()
                    Using client As New WebClient()
                        xml.LoadXml(client.DownloadString(url))
                    End Using
                    args.CurrentVersion = New Version(xml.SelectSingleNode("item/version").InnerText.Trim())
                    args.DownloadURL = New Uri(New Uri(url), xml.SelectSingleNode("item/url").InnerText.Trim()).AbsoluteUri
                    args.IsUpdateAvailable = args.CurrentVersion > installed
                Catch ex As Exception
                    args.Error = ex
                End Try
                context.Post(Sub(s) Answer(args), Nothing)
            End Sub)
    End Sub

    Private Shared Sub Answer(args As UpdateInfoEventArgs)
        If args.Error IsNot Nothing AndAlso ReportErrors Then
            MessageBox.Show(args.Error.Message, "更新の確認に失敗しました", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        If CheckForUpdateEventEvent IsNot Nothing Then
            RaiseEvent CheckForUpdateEvent(args)
        ElseIf args.IsUpdateAvailable Then
            If MessageBox.Show($"新しいバージョン {args.CurrentVersion} が利用可能です（現在 {args.InstalledVersion}）。" & vbCrLf & "今すぐ更新しますか？",
                               "更新", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                Try
                    Dim file As String = Path.Combine(Path.GetTempPath(), Path.GetFileName(New Uri(args.DownloadURL).LocalPath))
                    Using client As New WebClient()
                        client.DownloadFile(args.DownloadURL, file)
                    End Using
                    ' The installer this stand-in downloads is a shell script (stubs/update-server).
                    Process.Start("sh", $"""{file}""")
                    Application.Exit()
                Catch ex As Exception
                    If ReportErrors Then MessageBox.Show(ex.Message, "更新に失敗しました", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        ElseIf args.Error Is Nothing AndAlso ReportErrors Then
            MessageBox.Show("最新のバージョンを使用しています。", "更新", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
