' Jobs 1 (start), 2 (settings kept), 3 (CAD status) and 17 (update)
Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub StartWritesMissingSettingsAndAppliesThem()
        ' With no settings file, Restart starts from the defaults and the program writes the file
        ' itself.
        File.Delete(SettingsFile)
        Restart()
        Assert.True(File.Exists(SettingsFile))
        ' The defaults show three tabs, text layer 0 and the version 1.0.0.0.
        Assert.Equal({"ClickGET", "Excel DXF", "Settings"}, Form.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
        Assert.Equal("0", Form.Txt_LayerMoji.Text)
        Assert.Contains("Ver.1.0.0.0", Form.Txt_Version.Text)
        Form.Close()

        ' Each setting lands on its control: Sort 1 picks the Y sort, DXFOpen and AutoWidth check
        ' their boxes, Layer_S and Layer_T fill the two layer boxes, and Cadver fills the version
        ' box; SaveAs stays off.
        StartForm(New App_Settings With {.Sort = 1, .DXFOpen = True, .AutoWidth = True, .Layer_S = "文字", .Layer_T = "罫線", .Cadver = "2022"})
        Assert.True(Form.Rbt_SortY.Checked)
        Assert.True(Form.Chk_CadOpen.Checked)
        Assert.False(Form.Chk_SaveAs.Checked)
        Assert.True(Form.Chk_AutoWidth.Checked)
        Assert.Equal({"文字", "罫線", "2022"}, {Form.Txt_LayerMoji.Text, Form.Txt_LayerLine.Text, Form.Txt_Ver.Text})
    End Sub

    <Fact>
    Public Sub ClosingSavesTheSettingsForTheNextStart()
        StartForm()
        Form.Rbt_SortClick.Checked = True
        Form.Chk_SaveAs.Checked = True
        Form.Txt_LayerMoji.Text = "TEXT"
        Form.Txt_LayerLine.Text = "LINE"
        Form.Txt_Ver.Text = "2025"
        ' Closing writes the current choices to the settings file, and the pump lets the close
        ' finish.
        Form.Close()
        Pump(50)

        ' Restart reads the file as the close left it, instead of writing new settings.
        Restart()
        Assert.True(Form.Rbt_SortClick.Checked)
        Assert.True(Form.Chk_SaveAs.Checked)
        Assert.False(Form.Chk_CadOpen.Checked)
        Assert.Equal({"TEXT", "LINE", "2025"}, {Form.Txt_LayerMoji.Text, Form.Txt_LayerLine.Text, Form.Txt_Ver.Text})

        ' The boxes on the toolbars keep the widths their code gives, numbers beside the arrows, captions whole
        Assert.Equal({47, 50, 50, 100, 100}, {Form.Nud_Retsu.Width, Form.Nud_Width.Width, Form.Nud_Height.Width, Form.Txt_LayerMoji.TextBox.Width, Form.Txt_LayerLine.TextBox.Width})
        ' Each number box's text box ends at or before its first other control, the arrows.
        Assert.All({Form.Nud_Retsu, Form.Nud_Width, Form.Nud_Height}, Sub(box) Assert.True(box.Controls.OfType(Of TextBox)().First().Right <= box.Controls.Cast(Of Control)().First(Function(c) TypeOf c IsNot TextBox).Left))
        ' Each check box is at least its preferred size, so its caption isn't cut off.
        Assert.All({Form.Chk_CadOpen, Form.Chk_SaveAs, Form.Chk_AutoWidth}, Sub(box) Assert.True(box.GetPreferredSize(Drawing.Size.Empty).Width <= box.Width AndAlso box.GetPreferredSize(Drawing.Size.Empty).Height <= box.Height, box.Name))
    End Sub

    <Fact>
    Public Sub CadStatusFollowsTheCadWindow()
        ' Window folders under a temporary root named by USER32_WINDOWS: handle 101 carries a
        ' title with an open drawing, and each of 102 to 104 is a child of the one before.
        Using windows As New CadWindows()
            windows.Make(101, "IJCAD 2024 - [a.dwg]", 0)
            windows.Make(102, "コマンドライン", 101)
            windows.Make(103, "Control", 102)
            windows.Make(104, "コマンド: ", 103)
            StartForm()
            WaitFor(Function() Form.Lbl_CadState2.Text = "Ready to GET!")
            ' The labels show the handles found down the chain, and the command line box shows
            ' 104's text.
            Assert.Equal({"101", "102", "103", "104"}, {Form.Lbl_Cadapp.Text, Form.Lbl_CommandLine.Text, Form.Lbl_Control1.Text, Form.Lbl_Control2.Text})
            Assert.Equal("IJCAD 2024 - [a.dwg]", Form.Lst_Cadapp.Items(0))
            Assert.Equal("コマンド: ", Form.Txt_CommandLine.Text)

            ' Rewriting 101's title without a bracketed drawing name turns the status to File not
            ' open.
            windows.Make(101, "IJCAD 2024", 0)
            WaitFor(Function() Form.Lbl_CadState2.Text = "File not open")

            ' Removing every folder leaves no CAD window, and the handle label falls back to
            ' 000000.
            windows.Dispose()
            WaitFor(Function() Form.Lbl_CadState2.Text = "CAD not found")
            Assert.Equal("000000", Form.Lbl_Cadapp.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateNoticeOnlyForANewerVersion()
        Dim xml As String = Path.Combine(Here, "Version.xml")
        Dim url As String = New Uri(xml).AbsoluteUri
        ' Neither the same version nor a missing Version.xml counts as an update.
        For Each version As String In {"1.0.0.0", "not read"}
            File.WriteAllText(xml, $"<item><version>{version}</version><url>ClickGET_Setup.sh</url></item>")
            If version = "not read" Then File.Delete(xml)
            StartForm(New App_Settings With {.UpdateUrl = url})
            ' Nothing turns on in these cases, so a fixed pause gives the check time to finish.
            Pump(1000)
            Assert.Equal("このバージョンは最新です。", Form.UpdateTextBlock.Text)
            Assert.False(Form.Btn_UpDate.Enabled)
            Form.Close()
        Next

        ' A higher version enables the update button and shows the notice in red.
        File.WriteAllText(xml, "<item><version>99.0.0.0</version><url>ClickGET_Setup.sh</url></item>")
        StartForm(New App_Settings With {.UpdateUrl = url})
        WaitFor(Function() Form.Btn_UpDate.Enabled)
        Assert.Equal("新しいバージョンが利用可能です。", Form.UpdateTextBlock.Text)
        Assert.Equal(Drawing.Color.Red, Form.UpdateTextBlock.ForeColor)

        Dim message As String = Nothing
        Answer(Sub(dialog)
                   message = MessageText(dialog)
                   ' The dialog is read for its text and then cancelled.
                   dialog.Controls.OfType(Of Button)().First(Function(b) b.DialogResult = DialogResult.Cancel).PerformClick()
               End Sub)
        Form.TabControl1.SelectedTab = Form.TabPage5
        Form.Btn_UpDate.PerformClick()
        WaitFor(Function() message IsNot Nothing)
        Assert.Contains("99.0.0.0", message)
    End Sub
End Class
