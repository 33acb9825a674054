''' <summary>
''' The settings kept between starts (Form1.AppSettings_Load / AppSettings_Save), as XML beside the exe.
''' </summary>
Public Class App_Settings
    ' 0: X, 1: Y, 2: click order
    Public Sort As Integer
    Public DXFOpen As Boolean
    Public DXFSave As Boolean
    Public AutoWidth As Boolean
    ' The layers of the DXF output's texts and lines; "0" is the layer every drawing has.
    Public Layer_S As String = "0"
    Public Layer_T As String = "0"
    ' The IJCAD version looked for in the window titles
    Public Cadver As String = ""
    ' Where AutoUpdater reads the version information
    Public UpdateUrl As String = "https://updates.example/App/ClickGet/Version.xml"
End Class
