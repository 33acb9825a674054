Imports System.Text
Imports ClickGET.Form1

Namespace Global.static_lib

    ''' <summary>
    ''' The state the Form1 files share, and the Win32 calls they make.
    ''' </summary>
    Public Module static_lib

        ' 1 while the picked objects wait to be exported (Btn_Start → Txt_CommandLine_TextChanged)
        Public Get_Flag As Integer
        ' Object counts per type: 線分, 円, ポリライン, 円弧, 点, 文字, マルチテキスト
        Public LineCount, CircleCount, PolylineCount, ArcCount, PointCount, TextCount, MTextCount As Integer
        ' The progress of writing the per-type files
        Public TotalEntities, ProcessedEntities As Integer

        Public Declare Auto Function GetWindowTextLength Lib "user32.dll" (hWnd As IntPtr) As Integer
        Public Declare Auto Function GetWindowText Lib "user32.dll" (hWnd As IntPtr, lpString As StringBuilder, nMaxCount As Integer) As Integer
        Public Declare Auto Function SetForegroundWindow Lib "user32.dll" (hWnd As IntPtr) As Boolean
        Public Declare Auto Function SendMessage Lib "user32.dll" (hWnd As IntPtr, Msg As UInt32, wParam As IntPtr, ByRef lParam As COPYDATASTRUCT) As IntPtr
        Public Declare Auto Function PostMessage Lib "user32.dll" (hWnd As IntPtr, Msg As UInt32, wParam As IntPtr, lParam As IntPtr) As Boolean
        Public Declare Auto Function EnumWindows Lib "user32.dll" (lpEnumFunc As EnumWindowsDelegate, lParam As IntPtr) As Boolean
        Public Declare Auto Function EnumChildWindows Lib "user32.dll" (hWndParent As IntPtr, lpEnumFunc As EnumWindowProcess, lParam As IntPtr) As Boolean

    End Module

End Namespace
