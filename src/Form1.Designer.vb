<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim ListViewItem1 As ListViewItem = New ListViewItem("線分", 0)
        Dim ListViewItem2 As ListViewItem = New ListViewItem("円", 2)
        Dim ListViewItem3 As ListViewItem = New ListViewItem("ポリライン", 1)
        Dim ListViewItem4 As ListViewItem = New ListViewItem("円弧", 3)
        Dim ListViewItem5 As ListViewItem = New ListViewItem("点", 4)
        Dim ListViewItem6 As ListViewItem = New ListViewItem("文字", 5)
        Dim ListViewItem7 As ListViewItem = New ListViewItem("マルチテキスト", 6)
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As DataGridViewCellStyle = New DataGridViewCellStyle()
        TabControl1 = New TabControl()
        TabPage1 = New TabPage()
        SplitContainer1 = New SplitContainer()
        ListView1 = New ListView()
        ColumnHeader1 = New ColumnHeader()
        ColumnHeader2 = New ColumnHeader()
        ImageList32 = New ImageList(components)
        ImageList16 = New ImageList(components)
        ProgressBar2 = New ProgressBar()
        SplitContainer2 = New SplitContainer()
        SplitContainer3 = New SplitContainer()
        DGV_Object = New DoubleBufferingDataGridView()
        ContextMenuStrip1 = New ContextMenuStrip(components)
        Btn_Clipboard = New ToolStripMenuItem()
        ToolStripSeparator8 = New ToolStripSeparator()
        Btn_CsvAll = New ToolStripMenuItem()
        Btn_CsvSelect = New ToolStripMenuItem()
        Panel2 = New Panel()
        Lbl_CadState2 = New Label()
        Lbl_CadState = New Label()
        Pic_CadState = New PictureBox()
        DGV_Seachtext = New DoubleBufferingDataGridView()
        Panel9 = New Panel()
        Label1 = New Label()
        Lbl_Comment = New Label()
        PictureBox2 = New PictureBox()
        Panel1 = New Panel()
        Txt_CommandLine = New Label()
        PictureBox1 = New PictureBox()
        TabControl2 = New TabControl()
        TabPage3 = New TabPage()
        TextBox1 = New TextBox()
        Nud_Retsu = New NumericUpDown()
        GroupBox3 = New GroupBox()
        Label19 = New Label()
        PictureBox10 = New PictureBox()
        Label20 = New Label()
        Label21 = New Label()
        Txt_ArcLengthAve = New TextBox()
        Txt_ArcAngleAve = New TextBox()
        Txt_ArcRAve = New TextBox()
        GroupBox2 = New GroupBox()
        Label17 = New Label()
        PictureBox9 = New PictureBox()
        Label16 = New Label()
        Label14 = New Label()
        Label15 = New Label()
        Txt_CircleAreaAve = New TextBox()
        Txt_CircumferenceAve = New TextBox()
        Txt_CircleDAve = New TextBox()
        Txt_CircleRAve = New TextBox()
        GroupBox1 = New GroupBox()
        Label13 = New Label()
        PictureBox8 = New PictureBox()
        Label12 = New Label()
        Txt_LineAngleAve = New TextBox()
        Txt_LineLengthAve = New TextBox()
        TabPage4 = New TabPage()
        Label18 = New Label()
        Rbt_SortX = New RadioButton()
        Rbt_SortClick = New RadioButton()
        Rbt_SortY = New RadioButton()
        Panel3 = New Panel()
        Btn_Close = New Button()
        ToolStrip1 = New ToolStrip()
        Btn_Start = New ToolStripButton()
        Btn_Stop = New ToolStripButton()
        Btn_DXFLoad = New ToolStripButton()
        ToolStripSeparator1 = New ToolStripSeparator()
        Btn_Average = New ToolStripButton()
        Btn_Sort = New ToolStripButton()
        ToolStripSeparator2 = New ToolStripSeparator()
        Btn_Link = New ToolStripButton()
        ProgressBar1 = New ToolStripProgressBar()
        Lbl_Percentage = New ToolStripLabel()
        Btn_Cancel = New ToolStripButton()
        ToolStripSeparator3 = New ToolStripSeparator()
        Btn_Table = New ToolStripButton()
        Lbl_Retsu = New ToolStripLabel()
        TabPage2 = New TabPage()
        Nud_Height = New NumericUpDown()
        Nud_Width = New NumericUpDown()
        Chk_AutoWidth = New CheckBox()
        Chk_SaveAs = New CheckBox()
        Chk_CadOpen = New CheckBox()
        DGV_DXFout = New DoubleBufferingDataGridView()
        ToolStrip2 = New ToolStrip()
        Btn_Paste = New ToolStripButton()
        Btn_Clear = New ToolStripButton()
        ToolStripSeparator4 = New ToolStripSeparator()
        Btn_DXFout = New ToolStripButton()
        ToolStripSeparator5 = New ToolStripSeparator()
        Btn_AlignL = New ToolStripButton()
        Btn_AlignC = New ToolStripButton()
        Btn_AlignR = New ToolStripButton()
        ToolStripSeparator6 = New ToolStripSeparator()
        ToolStripLabel1 = New ToolStripLabel()
        ToolStripLabel2 = New ToolStripLabel()
        ToolStripSeparator7 = New ToolStripSeparator()
        ToolStripLabel3 = New ToolStripLabel()
        Txt_LayerMoji = New ToolStripTextBox()
        ToolStripLabel4 = New ToolStripLabel()
        Txt_LayerLine = New ToolStripTextBox()
        TabPage5 = New TabPage()
        Panel8 = New Panel()
        PictureBox11 = New PictureBox()
        Label2 = New Label()
        GroupBox4 = New GroupBox()
        Btn_UpDate = New Button()
        UpdateTextBlock = New Label()
        Txt_Version = New Label()
        Lst_Control2 = New ListBox()
        Lst_Control1 = New ListBox()
        Lst_CommandLine = New ListBox()
        Lst_Cadapp = New ListBox()
        Txt_Ver = New TextBox()
        Lbl_Control2 = New Label()
        Lbl_Control1 = New Label()
        Label9 = New Label()
        Lbl_CommandLine = New Label()
        Label7 = New Label()
        PictureBox6 = New PictureBox()
        Label5 = New Label()
        PictureBox5 = New PictureBox()
        Lbl_Cadapp = New Label()
        PictureBox4 = New PictureBox()
        Label11 = New Label()
        Label3 = New Label()
        PictureBox7 = New PictureBox()
        PictureBox3 = New PictureBox()
        Panel4 = New Panel()
        Panel5 = New Panel()
        Panel6 = New Panel()
        Panel7 = New Panel()
        Timer1 = New Timer(components)
        BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        ToolTip1 = New ToolTip(components)
        TabControl1.SuspendLayout()
        TabPage1.SuspendLayout()
        CType(SplitContainer1, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer1.Panel1.SuspendLayout()
        SplitContainer1.Panel2.SuspendLayout()
        SplitContainer1.SuspendLayout()
        CType(SplitContainer2, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer2.Panel1.SuspendLayout()
        SplitContainer2.Panel2.SuspendLayout()
        SplitContainer2.SuspendLayout()
        CType(SplitContainer3, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer3.Panel1.SuspendLayout()
        SplitContainer3.Panel2.SuspendLayout()
        SplitContainer3.SuspendLayout()
        CType(DGV_Object, ComponentModel.ISupportInitialize).BeginInit()
        ContextMenuStrip1.SuspendLayout()
        Panel2.SuspendLayout()
        CType(Pic_CadState, ComponentModel.ISupportInitialize).BeginInit()
        CType(DGV_Seachtext, ComponentModel.ISupportInitialize).BeginInit()
        Panel9.SuspendLayout()
        CType(PictureBox2, ComponentModel.ISupportInitialize).BeginInit()
        Panel1.SuspendLayout()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        TabControl2.SuspendLayout()
        TabPage3.SuspendLayout()
        CType(Nud_Retsu, ComponentModel.ISupportInitialize).BeginInit()
        GroupBox3.SuspendLayout()
        CType(PictureBox10, ComponentModel.ISupportInitialize).BeginInit()
        GroupBox2.SuspendLayout()
        CType(PictureBox9, ComponentModel.ISupportInitialize).BeginInit()
        GroupBox1.SuspendLayout()
        CType(PictureBox8, ComponentModel.ISupportInitialize).BeginInit()
        TabPage4.SuspendLayout()
        Panel3.SuspendLayout()
        ToolStrip1.SuspendLayout()
        TabPage2.SuspendLayout()
        CType(Nud_Height, ComponentModel.ISupportInitialize).BeginInit()
        CType(Nud_Width, ComponentModel.ISupportInitialize).BeginInit()
        CType(DGV_DXFout, ComponentModel.ISupportInitialize).BeginInit()
        ToolStrip2.SuspendLayout()
        TabPage5.SuspendLayout()
        Panel8.SuspendLayout()
        CType(PictureBox11, ComponentModel.ISupportInitialize).BeginInit()
        GroupBox4.SuspendLayout()
        CType(PictureBox6, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox5, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox4, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox7, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox3, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' TabControl1
        ' 
        TabControl1.Controls.Add(TabPage1)
        TabControl1.Controls.Add(TabPage2)
        TabControl1.Controls.Add(TabPage5)
        TabControl1.Dock = DockStyle.Fill
        TabControl1.ImageList = ImageList16
        TabControl1.ItemSize = New Size(96, 30)
        TabControl1.Location = New Point(5, 5)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(1295, 860)
        TabControl1.SizeMode = TabSizeMode.Fixed
        TabControl1.TabIndex = 0
        TabControl1.TabStop = False
        ' 
        ' TabPage1
        ' 
        TabPage1.Controls.Add(SplitContainer1)
        TabPage1.Controls.Add(ToolStrip1)
        TabPage1.ImageIndex = 7
        TabPage1.Location = New Point(4, 34)
        TabPage1.Name = "TabPage1"
        TabPage1.Padding = New Padding(3)
        TabPage1.Size = New Size(1287, 822)
        TabPage1.TabIndex = 0
        TabPage1.Text = "ClickGET"
        TabPage1.UseVisualStyleBackColor = True
        ' 
        ' SplitContainer1
        ' 
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer1.FixedPanel = FixedPanel.Panel1
        SplitContainer1.Location = New Point(3, 57)
        SplitContainer1.Name = "SplitContainer1"
        ' 
        ' SplitContainer1.Panel1
        ' 
        SplitContainer1.Panel1.Controls.Add(ListView1)
        SplitContainer1.Panel1.Controls.Add(ProgressBar2)
        ' 
        ' SplitContainer1.Panel2
        ' 
        SplitContainer1.Panel2.Controls.Add(SplitContainer2)
        SplitContainer1.Size = New Size(1281, 762)
        SplitContainer1.SplitterDistance = 204
        SplitContainer1.TabIndex = 1
        SplitContainer1.TabStop = False
        ' 
        ' ListView1
        ' 
        ListView1.Activation = ItemActivation.OneClick
        ListView1.BorderStyle = BorderStyle.None
        ListView1.Columns.AddRange(New ColumnHeader() {ColumnHeader1, ColumnHeader2})
        ListView1.Dock = DockStyle.Fill
        ListView1.Items.AddRange(New ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7})
        ListView1.LargeImageList = ImageList32
        ListView1.Location = New Point(0, 0)
        ListView1.Margin = New Padding(4)
        ListView1.Name = "ListView1"
        ListView1.Size = New Size(204, 757)
        ListView1.SmallImageList = ImageList16
        ListView1.StateImageList = ImageList16
        ListView1.TabIndex = 0
        ListView1.TabStop = False
        ListView1.TileSize = New Size(140, 50)
        ListView1.UseCompatibleStateImageBehavior = False
        ListView1.View = View.Tile
        ' 
        ' ColumnHeader1
        ' 
        ColumnHeader1.Text = "Object"
        ColumnHeader1.Width = 120
        ' 
        ' ColumnHeader2
        ' 
        ColumnHeader2.Text = "Data"
        ColumnHeader2.TextAlign = HorizontalAlignment.Right
        ColumnHeader2.Width = 50
        ' 
        ' ImageList32
        ' 
        ImageList32.ColorDepth = ColorDepth.Depth32Bit
        ImageList32.ImageStream = CType(resources.GetObject("ImageList32.ImageStream"), ImageListStreamer)
        ImageList32.TransparentColor = Color.Transparent
        ImageList32.Images.SetKeyName(0, "0_線分-000.png")
        ImageList32.Images.SetKeyName(1, "0_ポリライン-000.png")
        ImageList32.Images.SetKeyName(2, "0_円-000.png")
        ImageList32.Images.SetKeyName(3, "0_円弧-000.png")
        ImageList32.Images.SetKeyName(4, "gcadres_579-000.png")
        ImageList32.Images.SetKeyName(5, "0_文字-000.png")
        ImageList32.Images.SetKeyName(6, "0_マルチテキスト-000.png")
        ' 
        ' ImageList16
        ' 
        ImageList16.ColorDepth = ColorDepth.Depth32Bit
        ImageList16.ImageStream = CType(resources.GetObject("ImageList16.ImageStream"), ImageListStreamer)
        ImageList16.TransparentColor = Color.Transparent
        ImageList16.Images.SetKeyName(0, "0_線分-001.png")
        ImageList16.Images.SetKeyName(1, "0_ポリライン-001.png")
        ImageList16.Images.SetKeyName(2, "0_円-001.png")
        ImageList16.Images.SetKeyName(3, "0_円弧-001.png")
        ImageList16.Images.SetKeyName(4, "gcadres_579-001.png")
        ImageList16.Images.SetKeyName(5, "0_文字-001.png")
        ImageList16.Images.SetKeyName(6, "0_マルチテキスト-001.png")
        ImageList16.Images.SetKeyName(7, "gcadres_131-001.png")
        ImageList16.Images.SetKeyName(8, "EXCEL_0_17.png")
        ImageList16.Images.SetKeyName(9, "gcadres_791-001.png")
        ImageList16.Images.SetKeyName(10, "Calculator_16x.png")
        ImageList16.Images.SetKeyName(11, "SortByColumn_16x.png")
        ' 
        ' ProgressBar2
        ' 
        ProgressBar2.Dock = DockStyle.Bottom
        ProgressBar2.Location = New Point(0, 757)
        ProgressBar2.Name = "ProgressBar2"
        ProgressBar2.Size = New Size(204, 5)
        ProgressBar2.TabIndex = 1
        ' 
        ' SplitContainer2
        ' 
        SplitContainer2.Dock = DockStyle.Fill
        SplitContainer2.FixedPanel = FixedPanel.Panel2
        SplitContainer2.Location = New Point(0, 0)
        SplitContainer2.Name = "SplitContainer2"
        ' 
        ' SplitContainer2.Panel1
        ' 
        SplitContainer2.Panel1.Controls.Add(SplitContainer3)
        SplitContainer2.Panel1.Controls.Add(Panel1)
        ' 
        ' SplitContainer2.Panel2
        ' 
        SplitContainer2.Panel2.Controls.Add(TabControl2)
        SplitContainer2.Panel2.Controls.Add(Panel3)
        SplitContainer2.Size = New Size(1073, 762)
        SplitContainer2.SplitterDistance = 879
        SplitContainer2.TabIndex = 0
        SplitContainer2.TabStop = False
        ' 
        ' SplitContainer3
        ' 
        SplitContainer3.Dock = DockStyle.Fill
        SplitContainer3.Location = New Point(0, 0)
        SplitContainer3.Name = "SplitContainer3"
        SplitContainer3.Orientation = Orientation.Horizontal
        ' 
        ' SplitContainer3.Panel1
        ' 
        SplitContainer3.Panel1.Controls.Add(DGV_Object)
        SplitContainer3.Panel1.Controls.Add(Panel2)
        ' 
        ' SplitContainer3.Panel2
        ' 
        SplitContainer3.Panel2.Controls.Add(DGV_Seachtext)
        SplitContainer3.Panel2.Controls.Add(Panel9)
        SplitContainer3.Size = New Size(879, 736)
        SplitContainer3.SplitterDistance = 468
        SplitContainer3.TabIndex = 0
        SplitContainer3.TabStop = False
        ' 
        ' DGV_Object
        ' 
        DGV_Object.AllowUserToAddRows = False
        DGV_Object.AllowUserToDeleteRows = False
        DGV_Object.AllowUserToResizeRows = False
        DGV_Object.BackgroundColor = SystemColors.ButtonHighlight
        DGV_Object.BorderStyle = BorderStyle.None
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = SystemColors.Control
        DataGridViewCellStyle1.Font = New Font("Meiryo UI", 9F)
        DataGridViewCellStyle1.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = DataGridViewTriState.True
        DGV_Object.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        DGV_Object.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DGV_Object.ContextMenuStrip = ContextMenuStrip1
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = SystemColors.Window
        DataGridViewCellStyle2.Font = New Font("Meiryo UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        DataGridViewCellStyle2.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = DataGridViewTriState.False
        DGV_Object.DefaultCellStyle = DataGridViewCellStyle2
        DGV_Object.Dock = DockStyle.Fill
        DGV_Object.GridColor = SystemColors.InactiveCaption
        DGV_Object.Location = New Point(0, 28)
        DGV_Object.Name = "DGV_Object"
        DGV_Object.ReadOnly = True
        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = SystemColors.Control
        DataGridViewCellStyle3.Font = New Font("Meiryo UI", 9F)
        DataGridViewCellStyle3.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = DataGridViewTriState.True
        DGV_Object.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        DGV_Object.RowHeadersWidth = 60
        DGV_Object.Size = New Size(879, 440)
        DGV_Object.TabIndex = 0
        ' 
        ' ContextMenuStrip1
        ' 
        ContextMenuStrip1.Items.AddRange(New ToolStripItem() {Btn_Clipboard, ToolStripSeparator8, Btn_CsvAll, Btn_CsvSelect})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New Size(175, 76)
        ' 
        ' Btn_Clipboard
        ' 
        Btn_Clipboard.Image = CType(resources.GetObject("Btn_Clipboard.Image"), Image)
        Btn_Clipboard.Name = "Btn_Clipboard"
        Btn_Clipboard.Size = New Size(174, 22)
        Btn_Clipboard.Text = "コピー"
        ' 
        ' ToolStripSeparator8
        ' 
        ToolStripSeparator8.Name = "ToolStripSeparator8"
        ToolStripSeparator8.Size = New Size(171, 6)
        ' 
        ' Btn_CsvAll
        ' 
        Btn_CsvAll.Image = CType(resources.GetObject("Btn_CsvAll.Image"), Image)
        Btn_CsvAll.Name = "Btn_CsvAll"
        Btn_CsvAll.Size = New Size(174, 22)
        Btn_CsvAll.Text = "CSV保存(すべて)"
        ' 
        ' Btn_CsvSelect
        ' 
        Btn_CsvSelect.Image = CType(resources.GetObject("Btn_CsvSelect.Image"), Image)
        Btn_CsvSelect.Name = "Btn_CsvSelect"
        Btn_CsvSelect.Size = New Size(174, 22)
        Btn_CsvSelect.Text = "CSV保存(選択範囲)"
        ' 
        ' Panel2
        ' 
        Panel2.Controls.Add(Lbl_CadState2)
        Panel2.Controls.Add(Lbl_CadState)
        Panel2.Controls.Add(Pic_CadState)
        Panel2.Dock = DockStyle.Top
        Panel2.Location = New Point(0, 0)
        Panel2.Name = "Panel2"
        Panel2.Size = New Size(879, 28)
        Panel2.TabIndex = 1
        ' 
        ' Lbl_CadState2
        ' 
        Lbl_CadState2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Lbl_CadState2.Location = New Point(692, 6)
        Lbl_CadState2.Name = "Lbl_CadState2"
        Lbl_CadState2.Size = New Size(184, 15)
        Lbl_CadState2.TabIndex = 1
        Lbl_CadState2.Text = "CAD not found"
        Lbl_CadState2.TextAlign = ContentAlignment.TopRight
        ' 
        ' Lbl_CadState
        ' 
        Lbl_CadState.AutoSize = True
        Lbl_CadState.Location = New Point(29, 6)
        Lbl_CadState.Name = "Lbl_CadState"
        Lbl_CadState.Size = New Size(107, 15)
        Lbl_CadState.TabIndex = 1
        Lbl_CadState.Text = "CAD is not running"
        ' 
        ' Pic_CadState
        ' 
        Pic_CadState.Image = CType(resources.GetObject("Pic_CadState.Image"), Image)
        Pic_CadState.Location = New Point(3, 4)
        Pic_CadState.Name = "Pic_CadState"
        Pic_CadState.Size = New Size(20, 20)
        Pic_CadState.SizeMode = PictureBoxSizeMode.CenterImage
        Pic_CadState.TabIndex = 0
        Pic_CadState.TabStop = False
        ' 
        ' DGV_Seachtext
        ' 
        DGV_Seachtext.AllowUserToAddRows = False
        DGV_Seachtext.AllowUserToDeleteRows = False
        DGV_Seachtext.AllowUserToResizeRows = False
        DGV_Seachtext.BackgroundColor = SystemColors.ButtonHighlight
        DGV_Seachtext.BorderStyle = BorderStyle.None
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = SystemColors.Control
        DataGridViewCellStyle4.Font = New Font("Meiryo UI", 9F)
        DataGridViewCellStyle4.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = DataGridViewTriState.True
        DGV_Seachtext.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        DGV_Seachtext.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DGV_Seachtext.ContextMenuStrip = ContextMenuStrip1
        DataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = SystemColors.Window
        DataGridViewCellStyle5.Font = New Font("Meiryo UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        DataGridViewCellStyle5.ForeColor = SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = DataGridViewTriState.False
        DGV_Seachtext.DefaultCellStyle = DataGridViewCellStyle5
        DGV_Seachtext.Dock = DockStyle.Fill
        DGV_Seachtext.GridColor = SystemColors.InactiveCaption
        DGV_Seachtext.Location = New Point(0, 28)
        DGV_Seachtext.Name = "DGV_Seachtext"
        DGV_Seachtext.ReadOnly = True
        DataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = SystemColors.Control
        DataGridViewCellStyle6.Font = New Font("Meiryo UI", 9F)
        DataGridViewCellStyle6.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = DataGridViewTriState.True
        DGV_Seachtext.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        DGV_Seachtext.RowHeadersWidth = 60
        DGV_Seachtext.Size = New Size(879, 236)
        DGV_Seachtext.TabIndex = 1
        ' 
        ' Panel9
        ' 
        Panel9.Controls.Add(Label1)
        Panel9.Controls.Add(Lbl_Comment)
        Panel9.Controls.Add(PictureBox2)
        Panel9.Dock = DockStyle.Top
        Panel9.Location = New Point(0, 0)
        Panel9.Name = "Panel9"
        Panel9.Size = New Size(879, 28)
        Panel9.TabIndex = 2
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Label1.Location = New Point(1371, 6)
        Label1.Name = "Label1"
        Label1.Size = New Size(184, 15)
        Label1.TabIndex = 1
        Label1.Text = "-"
        Label1.TextAlign = ContentAlignment.TopRight
        ' 
        ' Lbl_Comment
        ' 
        Lbl_Comment.AutoSize = True
        Lbl_Comment.Location = New Point(29, 6)
        Lbl_Comment.Name = "Lbl_Comment"
        Lbl_Comment.Size = New Size(12, 15)
        Lbl_Comment.TabIndex = 1
        Lbl_Comment.Text = "-"
        ' 
        ' PictureBox2
        ' 
        PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), Image)
        PictureBox2.Location = New Point(3, 4)
        PictureBox2.Name = "PictureBox2"
        PictureBox2.Size = New Size(20, 20)
        PictureBox2.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox2.TabIndex = 0
        PictureBox2.TabStop = False
        ' 
        ' Panel1
        ' 
        Panel1.Controls.Add(Txt_CommandLine)
        Panel1.Controls.Add(PictureBox1)
        Panel1.Dock = DockStyle.Bottom
        Panel1.Location = New Point(0, 736)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(879, 26)
        Panel1.TabIndex = 1
        ' 
        ' Txt_CommandLine
        ' 
        Txt_CommandLine.AutoSize = True
        Txt_CommandLine.Location = New Point(29, 7)
        Txt_CommandLine.Name = "Txt_CommandLine"
        Txt_CommandLine.Size = New Size(22, 15)
        Txt_CommandLine.TabIndex = 1
        Txt_CommandLine.Text = "---"
        ' 
        ' PictureBox1
        ' 
        PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), Image)
        PictureBox1.Location = New Point(3, 5)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(20, 20)
        PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox1.TabIndex = 0
        PictureBox1.TabStop = False
        ' 
        ' TabControl2
        ' 
        TabControl2.Controls.Add(TabPage3)
        TabControl2.Controls.Add(TabPage4)
        TabControl2.Dock = DockStyle.Fill
        TabControl2.ImageList = ImageList16
        TabControl2.Location = New Point(0, 0)
        TabControl2.Name = "TabControl2"
        TabControl2.SelectedIndex = 0
        TabControl2.Size = New Size(190, 734)
        TabControl2.TabIndex = 0
        TabControl2.TabStop = False
        ' 
        ' TabPage3
        ' 
        TabPage3.Controls.Add(TextBox1)
        TabPage3.Controls.Add(Nud_Retsu)
        TabPage3.Controls.Add(GroupBox3)
        TabPage3.Controls.Add(GroupBox2)
        TabPage3.Controls.Add(GroupBox1)
        TabPage3.ImageIndex = 10
        TabPage3.Location = New Point(4, 24)
        TabPage3.Name = "TabPage3"
        TabPage3.Padding = New Padding(3)
        TabPage3.Size = New Size(182, 706)
        TabPage3.TabIndex = 0
        TabPage3.Text = "Average"
        TabPage3.UseVisualStyleBackColor = True
        ' 
        ' TextBox1
        ' 
        TextBox1.Location = New Point(6, 370)
        TextBox1.Name = "TextBox1"
        TextBox1.Size = New Size(100, 23)
        TextBox1.TabIndex = 2
        TextBox1.Visible = False
        ' 
        ' Nud_Retsu
        ' 
        Nud_Retsu.Location = New Point(6, 399)
        Nud_Retsu.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Nud_Retsu.Name = "Nud_Retsu"
        Nud_Retsu.MinimumSize = New Size(47, 23)
        Nud_Retsu.Size = New Size(47, 23)
        Nud_Retsu.TabIndex = 1
        Nud_Retsu.TabStop = False
        Nud_Retsu.TextAlign = HorizontalAlignment.Center
        Nud_Retsu.Value = New Decimal(New Integer() {5, 0, 0, 0})
        ' 
        ' GroupBox3
        ' 
        GroupBox3.Controls.Add(Label19)
        GroupBox3.Controls.Add(PictureBox10)
        GroupBox3.Controls.Add(Label20)
        GroupBox3.Controls.Add(Label21)
        GroupBox3.Controls.Add(Txt_ArcLengthAve)
        GroupBox3.Controls.Add(Txt_ArcAngleAve)
        GroupBox3.Controls.Add(Txt_ArcRAve)
        GroupBox3.Location = New Point(6, 249)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New Size(170, 115)
        GroupBox3.TabIndex = 0
        GroupBox3.TabStop = False
        GroupBox3.Text = "円弧"
        ' 
        ' Label19
        ' 
        Label19.AutoSize = True
        Label19.Location = New Point(29, 83)
        Label19.Name = "Label19"
        Label19.Size = New Size(31, 15)
        Label19.TabIndex = 1
        Label19.Text = "弧長"
        ' 
        ' PictureBox10
        ' 
        PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), Image)
        PictureBox10.Location = New Point(4, 19)
        PictureBox10.Name = "PictureBox10"
        PictureBox10.Size = New Size(20, 20)
        PictureBox10.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox10.TabIndex = 0
        PictureBox10.TabStop = False
        ' 
        ' Label20
        ' 
        Label20.AutoSize = True
        Label20.Location = New Point(29, 54)
        Label20.Name = "Label20"
        Label20.Size = New Size(31, 15)
        Label20.TabIndex = 1
        Label20.Text = "角度"
        ' 
        ' Label21
        ' 
        Label21.AutoSize = True
        Label21.Location = New Point(29, 25)
        Label21.Name = "Label21"
        Label21.Size = New Size(31, 15)
        Label21.TabIndex = 1
        Label21.Text = "半径"
        ' 
        ' Txt_ArcLengthAve
        ' 
        Txt_ArcLengthAve.Location = New Point(66, 80)
        Txt_ArcLengthAve.Name = "Txt_ArcLengthAve"
        Txt_ArcLengthAve.ReadOnly = True
        Txt_ArcLengthAve.Size = New Size(98, 23)
        Txt_ArcLengthAve.TabIndex = 0
        Txt_ArcLengthAve.TabStop = False
        Txt_ArcLengthAve.TextAlign = HorizontalAlignment.Right
        ' 
        ' Txt_ArcAngleAve
        ' 
        Txt_ArcAngleAve.Location = New Point(66, 51)
        Txt_ArcAngleAve.Name = "Txt_ArcAngleAve"
        Txt_ArcAngleAve.ReadOnly = True
        Txt_ArcAngleAve.Size = New Size(98, 23)
        Txt_ArcAngleAve.TabIndex = 0
        Txt_ArcAngleAve.TabStop = False
        Txt_ArcAngleAve.TextAlign = HorizontalAlignment.Right
        ' 
        ' Txt_ArcRAve
        ' 
        Txt_ArcRAve.Location = New Point(66, 22)
        Txt_ArcRAve.Name = "Txt_ArcRAve"
        Txt_ArcRAve.ReadOnly = True
        Txt_ArcRAve.Size = New Size(98, 23)
        Txt_ArcRAve.TabIndex = 0
        Txt_ArcRAve.TabStop = False
        Txt_ArcRAve.TextAlign = HorizontalAlignment.Right
        ' 
        ' GroupBox2
        ' 
        GroupBox2.Controls.Add(Label17)
        GroupBox2.Controls.Add(PictureBox9)
        GroupBox2.Controls.Add(Label16)
        GroupBox2.Controls.Add(Label14)
        GroupBox2.Controls.Add(Label15)
        GroupBox2.Controls.Add(Txt_CircleAreaAve)
        GroupBox2.Controls.Add(Txt_CircumferenceAve)
        GroupBox2.Controls.Add(Txt_CircleDAve)
        GroupBox2.Controls.Add(Txt_CircleRAve)
        GroupBox2.Location = New Point(6, 99)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New Size(170, 144)
        GroupBox2.TabIndex = 0
        GroupBox2.TabStop = False
        GroupBox2.Text = "円"
        ' 
        ' Label17
        ' 
        Label17.AutoSize = True
        Label17.Location = New Point(29, 112)
        Label17.Name = "Label17"
        Label17.Size = New Size(31, 15)
        Label17.TabIndex = 1
        Label17.Text = "面積"
        ' 
        ' PictureBox9
        ' 
        PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), Image)
        PictureBox9.Location = New Point(4, 19)
        PictureBox9.Name = "PictureBox9"
        PictureBox9.Size = New Size(20, 20)
        PictureBox9.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox9.TabIndex = 0
        PictureBox9.TabStop = False
        ' 
        ' Label16
        ' 
        Label16.AutoSize = True
        Label16.Location = New Point(29, 83)
        Label16.Name = "Label16"
        Label16.Size = New Size(31, 15)
        Label16.TabIndex = 1
        Label16.Text = "円周"
        ' 
        ' Label14
        ' 
        Label14.AutoSize = True
        Label14.Location = New Point(29, 54)
        Label14.Name = "Label14"
        Label14.Size = New Size(31, 15)
        Label14.TabIndex = 1
        Label14.Text = "直径"
        ' 
        ' Label15
        ' 
        Label15.AutoSize = True
        Label15.Location = New Point(29, 25)
        Label15.Name = "Label15"
        Label15.Size = New Size(31, 15)
        Label15.TabIndex = 1
        Label15.Text = "半径"
        ' 
        ' Txt_CircleAreaAve
        ' 
        Txt_CircleAreaAve.Location = New Point(66, 109)
        Txt_CircleAreaAve.Name = "Txt_CircleAreaAve"
        Txt_CircleAreaAve.ReadOnly = True
        Txt_CircleAreaAve.Size = New Size(98, 23)
        Txt_CircleAreaAve.TabIndex = 0
        Txt_CircleAreaAve.TabStop = False
        Txt_CircleAreaAve.TextAlign = HorizontalAlignment.Right
        ' 
        ' Txt_CircumferenceAve
        ' 
        Txt_CircumferenceAve.Location = New Point(66, 80)
        Txt_CircumferenceAve.Name = "Txt_CircumferenceAve"
        Txt_CircumferenceAve.ReadOnly = True
        Txt_CircumferenceAve.Size = New Size(98, 23)
        Txt_CircumferenceAve.TabIndex = 0
        Txt_CircumferenceAve.TabStop = False
        Txt_CircumferenceAve.TextAlign = HorizontalAlignment.Right
        ' 
        ' Txt_CircleDAve
        ' 
        Txt_CircleDAve.Location = New Point(66, 51)
        Txt_CircleDAve.Name = "Txt_CircleDAve"
        Txt_CircleDAve.ReadOnly = True
        Txt_CircleDAve.Size = New Size(98, 23)
        Txt_CircleDAve.TabIndex = 0
        Txt_CircleDAve.TabStop = False
        Txt_CircleDAve.TextAlign = HorizontalAlignment.Right
        ' 
        ' Txt_CircleRAve
        ' 
        Txt_CircleRAve.Location = New Point(66, 22)
        Txt_CircleRAve.Name = "Txt_CircleRAve"
        Txt_CircleRAve.ReadOnly = True
        Txt_CircleRAve.Size = New Size(98, 23)
        Txt_CircleRAve.TabIndex = 0
        Txt_CircleRAve.TabStop = False
        Txt_CircleRAve.TextAlign = HorizontalAlignment.Right
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(Label13)
        GroupBox1.Controls.Add(PictureBox8)
        GroupBox1.Controls.Add(Label12)
        GroupBox1.Controls.Add(Txt_LineAngleAve)
        GroupBox1.Controls.Add(Txt_LineLengthAve)
        GroupBox1.Location = New Point(6, 6)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(170, 87)
        GroupBox1.TabIndex = 0
        GroupBox1.TabStop = False
        GroupBox1.Text = "線分"
        ' 
        ' Label13
        ' 
        Label13.AutoSize = True
        Label13.Location = New Point(29, 54)
        Label13.Name = "Label13"
        Label13.Size = New Size(31, 15)
        Label13.TabIndex = 1
        Label13.Text = "角度"
        ' 
        ' PictureBox8
        ' 
        PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), Image)
        PictureBox8.Location = New Point(4, 19)
        PictureBox8.Name = "PictureBox8"
        PictureBox8.Size = New Size(20, 20)
        PictureBox8.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox8.TabIndex = 0
        PictureBox8.TabStop = False
        ' 
        ' Label12
        ' 
        Label12.AutoSize = True
        Label12.Location = New Point(29, 25)
        Label12.Name = "Label12"
        Label12.Size = New Size(27, 15)
        Label12.TabIndex = 1
        Label12.Text = "長さ"
        ' 
        ' Txt_LineAngleAve
        ' 
        Txt_LineAngleAve.Location = New Point(66, 51)
        Txt_LineAngleAve.Name = "Txt_LineAngleAve"
        Txt_LineAngleAve.ReadOnly = True
        Txt_LineAngleAve.Size = New Size(98, 23)
        Txt_LineAngleAve.TabIndex = 0
        Txt_LineAngleAve.TabStop = False
        Txt_LineAngleAve.TextAlign = HorizontalAlignment.Right
        ' 
        ' Txt_LineLengthAve
        ' 
        Txt_LineLengthAve.Location = New Point(66, 22)
        Txt_LineLengthAve.Name = "Txt_LineLengthAve"
        Txt_LineLengthAve.ReadOnly = True
        Txt_LineLengthAve.Size = New Size(98, 23)
        Txt_LineLengthAve.TabIndex = 0
        Txt_LineLengthAve.TabStop = False
        Txt_LineLengthAve.TextAlign = HorizontalAlignment.Right
        ' 
        ' TabPage4
        ' 
        TabPage4.Controls.Add(Label18)
        TabPage4.Controls.Add(Rbt_SortX)
        TabPage4.Controls.Add(Rbt_SortClick)
        TabPage4.Controls.Add(Rbt_SortY)
        TabPage4.ImageIndex = 11
        TabPage4.Location = New Point(4, 24)
        TabPage4.Name = "TabPage4"
        TabPage4.Padding = New Padding(3)
        TabPage4.Size = New Size(182, 706)
        TabPage4.TabIndex = 1
        TabPage4.Text = "Sort"
        TabPage4.UseVisualStyleBackColor = True
        ' 
        ' Label18
        ' 
        Label18.AutoSize = True
        Label18.Font = New Font("Yu Gothic UI", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Label18.Location = New Point(48, 406)
        Label18.Name = "Label18"
        Label18.Size = New Size(125, 39)
        Label18.TabIndex = 1
        Label18.Text = "ただし、ドラッグで一括選択" & vbCrLf & "するとその範囲は強制的に" & vbCrLf & "上図の順番になります"
        ' 
        ' Rbt_SortX
        ' 
        Rbt_SortX.AutoSize = True
        Rbt_SortX.CheckAlign = ContentAlignment.TopLeft
        Rbt_SortX.Image = CType(resources.GetObject("Rbt_SortX.Image"), Image)
        Rbt_SortX.Location = New Point(12, 18)
        Rbt_SortX.Name = "Rbt_SortX"
        Rbt_SortX.Size = New Size(161, 119)
        Rbt_SortX.TabIndex = 0
        Rbt_SortX.Text = "X優先"
        Rbt_SortX.TextAlign = ContentAlignment.TopLeft
        Rbt_SortX.TextImageRelation = TextImageRelation.TextAboveImage
        Rbt_SortX.UseVisualStyleBackColor = True
        ' 
        ' Rbt_SortClick
        ' 
        Rbt_SortClick.AutoSize = True
        Rbt_SortClick.CheckAlign = ContentAlignment.TopLeft
        Rbt_SortClick.Image = CType(resources.GetObject("Rbt_SortClick.Image"), Image)
        Rbt_SortClick.Location = New Point(12, 284)
        Rbt_SortClick.Name = "Rbt_SortClick"
        Rbt_SortClick.Size = New Size(164, 119)
        Rbt_SortClick.TabIndex = 0
        Rbt_SortClick.Text = "クリック順"
        Rbt_SortClick.TextAlign = ContentAlignment.TopLeft
        Rbt_SortClick.TextImageRelation = TextImageRelation.TextAboveImage
        Rbt_SortClick.UseVisualStyleBackColor = True
        ' 
        ' Rbt_SortY
        ' 
        Rbt_SortY.AutoSize = True
        Rbt_SortY.CheckAlign = ContentAlignment.TopLeft
        Rbt_SortY.Image = CType(resources.GetObject("Rbt_SortY.Image"), Image)
        Rbt_SortY.Location = New Point(12, 151)
        Rbt_SortY.Name = "Rbt_SortY"
        Rbt_SortY.Size = New Size(163, 119)
        Rbt_SortY.TabIndex = 0
        Rbt_SortY.Text = "Y優先"
        Rbt_SortY.TextAlign = ContentAlignment.TopLeft
        Rbt_SortY.TextImageRelation = TextImageRelation.TextAboveImage
        Rbt_SortY.UseVisualStyleBackColor = True
        ' 
        ' Panel3
        ' 
        Panel3.Controls.Add(Btn_Close)
        Panel3.Dock = DockStyle.Bottom
        Panel3.Location = New Point(0, 734)
        Panel3.Name = "Panel3"
        Panel3.Size = New Size(190, 28)
        Panel3.TabIndex = 1
        ' 
        ' Btn_Close
        ' 
        Btn_Close.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Btn_Close.Image = CType(resources.GetObject("Btn_Close.Image"), Image)
        Btn_Close.Location = New Point(124, 5)
        Btn_Close.Name = "Btn_Close"
        Btn_Close.Size = New Size(63, 23)
        Btn_Close.TabIndex = 2
        Btn_Close.TabStop = False
        Btn_Close.Text = "閉じる"
        Btn_Close.TextAlign = ContentAlignment.MiddleRight
        Btn_Close.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn_Close.UseVisualStyleBackColor = True
        ' 
        ' ToolStrip1
        ' 
        ToolStrip1.Font = New Font("Yu Gothic UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        ToolStrip1.Items.AddRange(New ToolStripItem() {Btn_Start, Btn_Stop, Btn_DXFLoad, ToolStripSeparator1, Btn_Average, Btn_Sort, ToolStripSeparator2, Btn_Link, ProgressBar1, Lbl_Percentage, Btn_Cancel, ToolStripSeparator3, Btn_Table, Lbl_Retsu})
        ToolStrip1.Location = New Point(3, 3)
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.Size = New Size(1281, 54)
        ToolStrip1.TabIndex = 0
        ToolStrip1.Text = "ToolStrip1"
        ' 
        ' Btn_Start
        ' 
        Btn_Start.Image = CType(resources.GetObject("Btn_Start.Image"), Image)
        Btn_Start.ImageScaling = ToolStripItemImageScaling.None
        Btn_Start.ImageTransparentColor = Color.Magenta
        Btn_Start.Name = "Btn_Start"
        Btn_Start.Size = New Size(42, 51)
        Btn_Start.Text = "Select"
        Btn_Start.TextImageRelation = TextImageRelation.ImageAboveText
        Btn_Start.ToolTipText = "データをGETしたいObjectを" & vbCrLf & "CADから選択する"
        ' 
        ' Btn_Stop
        ' 
        Btn_Stop.Image = CType(resources.GetObject("Btn_Stop.Image"), Image)
        Btn_Stop.ImageScaling = ToolStripItemImageScaling.None
        Btn_Stop.ImageTransparentColor = Color.Magenta
        Btn_Stop.Name = "Btn_Stop"
        Btn_Stop.Size = New Size(46, 51)
        Btn_Stop.Text = "Cancel"
        Btn_Stop.TextImageRelation = TextImageRelation.ImageAboveText
        ' 
        ' Btn_DXFLoad
        ' 
        Btn_DXFLoad.Image = CType(resources.GetObject("Btn_DXFLoad.Image"), Image)
        Btn_DXFLoad.ImageScaling = ToolStripItemImageScaling.None
        Btn_DXFLoad.ImageTransparentColor = Color.Magenta
        Btn_DXFLoad.Name = "Btn_DXFLoad"
        Btn_DXFLoad.Size = New Size(61, 51)
        Btn_DXFLoad.Text = "DXF Load"
        Btn_DXFLoad.TextImageRelation = TextImageRelation.ImageAboveText
        Btn_DXFLoad.ToolTipText = "DXFファイルを読み込んで" & vbCrLf & "すべてのObjectをGETする"
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(6, 54)
        ' 
        ' Btn_Average
        ' 
        Btn_Average.Image = CType(resources.GetObject("Btn_Average.Image"), Image)
        Btn_Average.ImageTransparentColor = Color.Magenta
        Btn_Average.Margin = New Padding(5, 1, 5, 2)
        Btn_Average.Name = "Btn_Average"
        Btn_Average.Size = New Size(47, 51)
        Btn_Average.Text = "平均値"
        Btn_Average.TextAlign = ContentAlignment.BottomCenter
        Btn_Average.TextImageRelation = TextImageRelation.ImageAboveText
        ' 
        ' Btn_Sort
        ' 
        Btn_Sort.Image = CType(resources.GetObject("Btn_Sort.Image"), Image)
        Btn_Sort.ImageTransparentColor = Color.Magenta
        Btn_Sort.Margin = New Padding(5, 1, 5, 2)
        Btn_Sort.Name = "Btn_Sort"
        Btn_Sort.Size = New Size(36, 51)
        Btn_Sort.Text = "ソート"
        Btn_Sort.TextAlign = ContentAlignment.BottomCenter
        Btn_Sort.TextImageRelation = TextImageRelation.ImageAboveText
        ' 
        ' ToolStripSeparator2
        ' 
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New Size(6, 54)
        ' 
        ' Btn_Link
        ' 
        Btn_Link.Image = CType(resources.GetObject("Btn_Link.Image"), Image)
        Btn_Link.ImageScaling = ToolStripItemImageScaling.None
        Btn_Link.ImageTransparentColor = Color.Magenta
        Btn_Link.Name = "Btn_Link"
        Btn_Link.Size = New Size(54, 51)
        Btn_Link.Text = "TextLink"
        Btn_Link.TextImageRelation = TextImageRelation.ImageAboveText
        Btn_Link.ToolTipText = "座標値が最も近い「文字」を取得する" & vbCrLf & "【円】【ポリライン】【点】のみ" & vbCrLf
        ' 
        ' ProgressBar1
        ' 
        ProgressBar1.AutoSize = False
        ProgressBar1.Name = "ProgressBar1"
        ProgressBar1.Size = New Size(100, 20)
        ' 
        ' Lbl_Percentage
        ' 
        Lbl_Percentage.Name = "Lbl_Percentage"
        Lbl_Percentage.Size = New Size(23, 51)
        Lbl_Percentage.Text = "0%"
        ' 
        ' Btn_Cancel
        ' 
        Btn_Cancel.DisplayStyle = ToolStripItemDisplayStyle.Image
        Btn_Cancel.Image = CType(resources.GetObject("Btn_Cancel.Image"), Image)
        Btn_Cancel.ImageTransparentColor = Color.Magenta
        Btn_Cancel.Name = "Btn_Cancel"
        Btn_Cancel.Size = New Size(23, 51)
        Btn_Cancel.Text = "中止"
        ' 
        ' ToolStripSeparator3
        ' 
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New Size(6, 54)
        ' 
        ' Btn_Table
        ' 
        Btn_Table.Image = CType(resources.GetObject("Btn_Table.Image"), Image)
        Btn_Table.ImageScaling = ToolStripItemImageScaling.None
        Btn_Table.ImageTransparentColor = Color.Magenta
        Btn_Table.Name = "Btn_Table"
        Btn_Table.Size = New Size(65, 51)
        Btn_Table.Text = "TableConv"
        Btn_Table.TextImageRelation = TextImageRelation.ImageAboveText
        Btn_Table.ToolTipText = "列数を指定して表形式に並び替える" & vbCrLf & "(Cadの表からGETした場合等に有効)" & vbCrLf & "【文字】【マルチテキスト】のみ"
        ' 
        ' Lbl_Retsu
        ' 
        Lbl_Retsu.Name = "Lbl_Retsu"
        Lbl_Retsu.Size = New Size(31, 51)
        Lbl_Retsu.Text = "列数"
        ' 
        ' TabPage2
        ' 
        TabPage2.Controls.Add(Nud_Height)
        TabPage2.Controls.Add(Nud_Width)
        TabPage2.Controls.Add(Chk_AutoWidth)
        TabPage2.Controls.Add(Chk_SaveAs)
        TabPage2.Controls.Add(Chk_CadOpen)
        TabPage2.Controls.Add(DGV_DXFout)
        TabPage2.Controls.Add(ToolStrip2)
        TabPage2.ImageIndex = 8
        TabPage2.Location = New Point(4, 34)
        TabPage2.Name = "TabPage2"
        TabPage2.Padding = New Padding(3)
        TabPage2.Size = New Size(1287, 822)
        TabPage2.TabIndex = 1
        TabPage2.Text = "Excel DXF"
        TabPage2.UseVisualStyleBackColor = True
        ' 
        ' Nud_Height
        ' 
        Nud_Height.Location = New Point(19, 242)
        Nud_Height.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Nud_Height.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Nud_Height.Name = "Nud_Height"
        Nud_Height.MinimumSize = New Size(50, 23)
        Nud_Height.Size = New Size(50, 23)
        Nud_Height.TabIndex = 2
        Nud_Height.TabStop = False
        Nud_Height.TextAlign = HorizontalAlignment.Center
        Nud_Height.Value = New Decimal(New Integer() {21, 0, 0, 0})
        ' 
        ' Nud_Width
        ' 
        Nud_Width.Location = New Point(19, 213)
        Nud_Width.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Nud_Width.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Nud_Width.Name = "Nud_Width"
        Nud_Width.MinimumSize = New Size(50, 23)
        Nud_Width.Size = New Size(50, 23)
        Nud_Width.TabIndex = 2
        Nud_Width.TabStop = False
        Nud_Width.TextAlign = HorizontalAlignment.Center
        Nud_Width.Value = New Decimal(New Integer() {100, 0, 0, 0})
        ' 
        ' Chk_AutoWidth
        ' 
        Chk_AutoWidth.AutoSize = True
        Chk_AutoWidth.Image = CType(resources.GetObject("Chk_AutoWidth.Image"), Image)
        Chk_AutoWidth.Location = New Point(19, 156)
        Chk_AutoWidth.Name = "Chk_AutoWidth"
        Chk_AutoWidth.Size = New Size(68, 34)
        Chk_AutoWidth.TabIndex = 1
        Chk_AutoWidth.TabStop = False
        Chk_AutoWidth.Text = "幅" & vbCrLf & "Auto"
        Chk_AutoWidth.TextAlign = ContentAlignment.MiddleCenter
        Chk_AutoWidth.TextImageRelation = TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(Chk_AutoWidth, "文字列に合わせて" & vbCrLf & "幅を自動調節する")
        Chk_AutoWidth.UseVisualStyleBackColor = True
        ' 
        ' Chk_SaveAs
        ' 
        Chk_SaveAs.AutoSize = True
        Chk_SaveAs.Location = New Point(19, 116)
        Chk_SaveAs.Name = "Chk_SaveAs"
        Chk_SaveAs.Size = New Size(50, 34)
        Chk_SaveAs.TabIndex = 1
        Chk_SaveAs.TabStop = False
        Chk_SaveAs.Text = "Save" & vbCrLf & "As"
        Chk_SaveAs.TextAlign = ContentAlignment.MiddleCenter
        Chk_SaveAs.TextImageRelation = TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(Chk_SaveAs, "出力時、DXFに名前をつけて保存する")
        Chk_SaveAs.UseVisualStyleBackColor = True
        ' 
        ' Chk_CadOpen
        ' 
        Chk_CadOpen.AutoSize = True
        Chk_CadOpen.Location = New Point(19, 76)
        Chk_CadOpen.Name = "Chk_CadOpen"
        Chk_CadOpen.Size = New Size(55, 34)
        Chk_CadOpen.TabIndex = 1
        Chk_CadOpen.TabStop = False
        Chk_CadOpen.Text = "DXF" & vbCrLf & "Open"
        Chk_CadOpen.TextAlign = ContentAlignment.MiddleCenter
        Chk_CadOpen.TextImageRelation = TextImageRelation.ImageBeforeText
        ToolTip1.SetToolTip(Chk_CadOpen, "出力後、DXFを開く")
        Chk_CadOpen.UseVisualStyleBackColor = True
        ' 
        ' DGV_DXFout
        ' 
        DGV_DXFout.AllowUserToAddRows = False
        DGV_DXFout.AllowUserToDeleteRows = False
        DGV_DXFout.BackgroundColor = SystemColors.ButtonHighlight
        DGV_DXFout.BorderStyle = BorderStyle.None
        DGV_DXFout.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DGV_DXFout.Dock = DockStyle.Fill
        DGV_DXFout.GridColor = SystemColors.InactiveCaption
        DGV_DXFout.Location = New Point(3, 58)
        DGV_DXFout.Name = "DGV_DXFout"
        DGV_DXFout.RowHeadersWidth = 60
        DGV_DXFout.Size = New Size(1281, 761)
        DGV_DXFout.TabIndex = 3
        DGV_DXFout.TabStop = False
        ' 
        ' ToolStrip2
        ' 
        ToolStrip2.Items.AddRange(New ToolStripItem() {Btn_Paste, Btn_Clear, ToolStripSeparator4, Btn_DXFout, ToolStripSeparator5, Btn_AlignL, Btn_AlignC, Btn_AlignR, ToolStripSeparator6, ToolStripLabel1, ToolStripLabel2, ToolStripSeparator7, ToolStripLabel3, Txt_LayerMoji, ToolStripLabel4, Txt_LayerLine})
        ToolStrip2.Font = New Font("Yu Gothic UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        ToolStrip2.Location = New Point(3, 3)
        ToolStrip2.Name = "ToolStrip2"
        ToolStrip2.Size = New Size(1281, 55)
        ToolStrip2.TabIndex = 0
        ToolStrip2.Text = "ToolStrip2"
        ' 
        ' Btn_Paste
        ' 
        Btn_Paste.Image = CType(resources.GetObject("Btn_Paste.Image"), Image)
        Btn_Paste.ImageScaling = ToolStripItemImageScaling.None
        Btn_Paste.ImageTransparentColor = Color.Magenta
        Btn_Paste.Name = "Btn_Paste"
        Btn_Paste.Size = New Size(52, 52)
        Btn_Paste.Text = "貼り付け"
        Btn_Paste.TextImageRelation = TextImageRelation.ImageAboveText
        Btn_Paste.ToolTipText = "Excelからコピペする"
        ' 
        ' Btn_Clear
        ' 
        Btn_Clear.Image = CType(resources.GetObject("Btn_Clear.Image"), Image)
        Btn_Clear.ImageScaling = ToolStripItemImageScaling.None
        Btn_Clear.ImageTransparentColor = Color.Magenta
        Btn_Clear.Name = "Btn_Clear"
        Btn_Clear.Size = New Size(37, 52)
        Btn_Clear.Text = "クリア"
        Btn_Clear.TextImageRelation = TextImageRelation.ImageAboveText
        ' 
        ' ToolStripSeparator4
        ' 
        ToolStripSeparator4.Margin = New Padding(5, 0, 5, 0)
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New Size(6, 55)
        ' 
        ' Btn_DXFout
        ' 
        Btn_DXFout.Image = CType(resources.GetObject("Btn_DXFout.Image"), Image)
        Btn_DXFout.ImageScaling = ToolStripItemImageScaling.None
        Btn_DXFout.ImageTransparentColor = Color.Magenta
        Btn_DXFout.Margin = New Padding(0, 1, 5, 2)
        Btn_DXFout.Name = "Btn_DXFout"
        Btn_DXFout.Size = New Size(56, 52)
        Btn_DXFout.Text = "DXF出力"
        Btn_DXFout.TextImageRelation = TextImageRelation.ImageAboveText
        ' 
        ' ToolStripSeparator5
        ' 
        ToolStripSeparator5.Margin = New Padding(5, 0, 5, 0)
        ToolStripSeparator5.Name = "ToolStripSeparator5"
        ToolStripSeparator5.Size = New Size(6, 55)
        ' 
        ' Btn_AlignL
        ' 
        Btn_AlignL.Image = CType(resources.GetObject("Btn_AlignL.Image"), Image)
        Btn_AlignL.ImageAlign = ContentAlignment.BottomCenter
        Btn_AlignL.ImageTransparentColor = Color.Magenta
        Btn_AlignL.Name = "Btn_AlignL"
        Btn_AlignL.Size = New Size(45, 52)
        Btn_AlignL.Text = "左寄せ"
        Btn_AlignL.TextImageRelation = TextImageRelation.ImageAboveText
        ' 
        ' Btn_AlignC
        ' 
        Btn_AlignC.Image = CType(resources.GetObject("Btn_AlignC.Image"), Image)
        Btn_AlignC.ImageAlign = ContentAlignment.BottomCenter
        Btn_AlignC.ImageTransparentColor = Color.Magenta
        Btn_AlignC.Name = "Btn_AlignC"
        Btn_AlignC.Size = New Size(35, 52)
        Btn_AlignC.Text = "中央"
        Btn_AlignC.TextImageRelation = TextImageRelation.ImageAboveText
        ' 
        ' Btn_AlignR
        ' 
        Btn_AlignR.Image = CType(resources.GetObject("Btn_AlignR.Image"), Image)
        Btn_AlignR.ImageAlign = ContentAlignment.BottomCenter
        Btn_AlignR.ImageTransparentColor = Color.Magenta
        Btn_AlignR.Name = "Btn_AlignR"
        Btn_AlignR.Size = New Size(45, 52)
        Btn_AlignR.Text = "右寄せ"
        Btn_AlignR.TextImageRelation = TextImageRelation.ImageAboveText
        ' 
        ' ToolStripSeparator6
        ' 
        ToolStripSeparator6.Margin = New Padding(5, 0, 5, 0)
        ToolStripSeparator6.Name = "ToolStripSeparator6"
        ToolStripSeparator6.Size = New Size(6, 55)
        ' 
        ' ToolStripLabel1
        ' 
        ToolStripLabel1.Image = CType(resources.GetObject("ToolStripLabel1.Image"), Image)
        ToolStripLabel1.Margin = New Padding(5, 1, 0, 2)
        ToolStripLabel1.Name = "ToolStripLabel1"
        ToolStripLabel1.Size = New Size(59, 52)
        ToolStripLabel1.Text = "幅手動"
        ' 
        ' ToolStripLabel2
        ' 
        ToolStripLabel2.Image = CType(resources.GetObject("ToolStripLabel2.Image"), Image)
        ToolStripLabel2.Margin = New Padding(10, 1, 0, 2)
        ToolStripLabel2.Name = "ToolStripLabel2"
        ToolStripLabel2.Size = New Size(67, 52)
        ToolStripLabel2.Text = "高さ手動"
        ' 
        ' ToolStripSeparator7
        ' 
        ToolStripSeparator7.Margin = New Padding(5, 0, 5, 0)
        ToolStripSeparator7.Name = "ToolStripSeparator7"
        ToolStripSeparator7.Size = New Size(6, 55)
        ' 
        ' ToolStripLabel3
        ' 
        ToolStripLabel3.Image = CType(resources.GetObject("ToolStripLabel3.Image"), Image)
        ToolStripLabel3.Margin = New Padding(5, 1, 0, 2)
        ToolStripLabel3.Name = "ToolStripLabel3"
        ToolStripLabel3.Size = New Size(74, 52)
        ToolStripLabel3.Text = "画層 文字"
        ' 
        ' Txt_LayerMoji
        ' 
        Txt_LayerMoji.BorderStyle = BorderStyle.FixedSingle
        Txt_LayerMoji.Name = "Txt_LayerMoji"
        Txt_LayerMoji.TextBox.MinimumSize = New Size(100, 0)
        Txt_LayerMoji.Size = New Size(100, 55)
        ' 
        ' ToolStripLabel4
        ' 
        ToolStripLabel4.Image = CType(resources.GetObject("ToolStripLabel4.Image"), Image)
        ToolStripLabel4.Margin = New Padding(10, 1, 0, 2)
        ToolStripLabel4.Name = "ToolStripLabel4"
        ToolStripLabel4.Size = New Size(74, 52)
        ToolStripLabel4.Text = "画層 罫線"
        ' 
        ' Txt_LayerLine
        ' 
        Txt_LayerLine.BorderStyle = BorderStyle.FixedSingle
        Txt_LayerLine.Name = "Txt_LayerLine"
        Txt_LayerLine.TextBox.MinimumSize = New Size(100, 0)
        Txt_LayerLine.Size = New Size(100, 55)
        ' 
        ' TabPage5
        ' 
        TabPage5.Controls.Add(Panel8)
        TabPage5.ImageIndex = 9
        TabPage5.Location = New Point(4, 34)
        TabPage5.Name = "TabPage5"
        TabPage5.Size = New Size(1287, 822)
        TabPage5.TabIndex = 2
        TabPage5.Text = "Settings"
        TabPage5.UseVisualStyleBackColor = True
        ' 
        ' Panel8
        ' 
        Panel8.AutoScroll = True
        Panel8.Controls.Add(PictureBox11)
        Panel8.Controls.Add(Label2)
        Panel8.Controls.Add(GroupBox4)
        Panel8.Controls.Add(Lst_Control2)
        Panel8.Controls.Add(Lst_Control1)
        Panel8.Controls.Add(Lst_CommandLine)
        Panel8.Controls.Add(Lst_Cadapp)
        Panel8.Controls.Add(Txt_Ver)
        Panel8.Controls.Add(Lbl_Control2)
        Panel8.Controls.Add(Lbl_Control1)
        Panel8.Controls.Add(Label9)
        Panel8.Controls.Add(Lbl_CommandLine)
        Panel8.Controls.Add(Label7)
        Panel8.Controls.Add(PictureBox6)
        Panel8.Controls.Add(Label5)
        Panel8.Controls.Add(PictureBox5)
        Panel8.Controls.Add(Lbl_Cadapp)
        Panel8.Controls.Add(PictureBox4)
        Panel8.Controls.Add(Label11)
        Panel8.Controls.Add(Label3)
        Panel8.Controls.Add(PictureBox7)
        Panel8.Controls.Add(PictureBox3)
        Panel8.Dock = DockStyle.Fill
        Panel8.Location = New Point(0, 0)
        Panel8.Name = "Panel8"
        Panel8.Size = New Size(1287, 822)
        Panel8.TabIndex = 0
        ' 
        ' PictureBox11
        ' 
        PictureBox11.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), Image)
        PictureBox11.Location = New Point(1078, 775)
        PictureBox11.Name = "PictureBox11"
        PictureBox11.Size = New Size(30, 30)
        PictureBox11.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox11.TabIndex = 8
        PictureBox11.TabStop = False
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Label2.AutoSize = True
        Label2.Location = New Point(1114, 788)
        Label2.Name = "Label2"
        Label2.Size = New Size(147, 15)
        Label2.TabIndex = 0
        Label2.Text = "Copyright © Sample Works 2024"
        ' 
        ' GroupBox4
        ' 
        GroupBox4.Controls.Add(Btn_UpDate)
        GroupBox4.Controls.Add(UpdateTextBlock)
        GroupBox4.Controls.Add(Txt_Version)
        GroupBox4.Location = New Point(19, 453)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Size = New Size(314, 90)
        GroupBox4.TabIndex = 7
        GroupBox4.TabStop = False
        GroupBox4.Text = "UpDate"
        ' 
        ' Btn_UpDate
        ' 
        Btn_UpDate.Enabled = False
        Btn_UpDate.Image = CType(resources.GetObject("Btn_UpDate.Image"), Image)
        Btn_UpDate.Location = New Point(215, 23)
        Btn_UpDate.Name = "Btn_UpDate"
        Btn_UpDate.Size = New Size(75, 51)
        Btn_UpDate.TabIndex = 1
        Btn_UpDate.Text = "UpDate"
        Btn_UpDate.TextAlign = ContentAlignment.BottomCenter
        Btn_UpDate.TextImageRelation = TextImageRelation.ImageAboveText
        Btn_UpDate.UseVisualStyleBackColor = True
        ' 
        ' UpdateTextBlock
        ' 
        UpdateTextBlock.AutoSize = True
        UpdateTextBlock.Location = New Point(16, 54)
        UpdateTextBlock.Name = "UpdateTextBlock"
        UpdateTextBlock.Size = New Size(131, 15)
        UpdateTextBlock.TabIndex = 0
        UpdateTextBlock.Text = "このバージョンは最新です。"
        ' 
        ' Txt_Version
        ' 
        Txt_Version.AutoSize = True
        Txt_Version.Location = New Point(16, 30)
        Txt_Version.Name = "Txt_Version"
        Txt_Version.Size = New Size(125, 15)
        Txt_Version.TabIndex = 0
        Txt_Version.Text = "2024/03/28  Ver.1.0.0.0 "
        ' 
        ' Lst_Control2
        ' 
        Lst_Control2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Lst_Control2.FormattingEnabled = True
        Lst_Control2.ItemHeight = 15
        Lst_Control2.Location = New Point(137, 312)
        Lst_Control2.Name = "Lst_Control2"
        Lst_Control2.Size = New Size(1124, 64)
        Lst_Control2.TabIndex = 6
        ' 
        ' Lst_Control1
        ' 
        Lst_Control1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Lst_Control1.FormattingEnabled = True
        Lst_Control1.ItemHeight = 15
        Lst_Control1.Location = New Point(137, 238)
        Lst_Control1.Name = "Lst_Control1"
        Lst_Control1.Size = New Size(1124, 64)
        Lst_Control1.TabIndex = 6
        ' 
        ' Lst_CommandLine
        ' 
        Lst_CommandLine.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Lst_CommandLine.FormattingEnabled = True
        Lst_CommandLine.ItemHeight = 15
        Lst_CommandLine.Location = New Point(137, 164)
        Lst_CommandLine.Name = "Lst_CommandLine"
        Lst_CommandLine.Size = New Size(1124, 64)
        Lst_CommandLine.TabIndex = 6
        ' 
        ' Lst_Cadapp
        ' 
        Lst_Cadapp.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Lst_Cadapp.FormattingEnabled = True
        Lst_Cadapp.ItemHeight = 15
        Lst_Cadapp.Location = New Point(137, 25)
        Lst_Cadapp.Name = "Lst_Cadapp"
        Lst_Cadapp.Size = New Size(1124, 64)
        Lst_Cadapp.TabIndex = 6
        Lst_Cadapp.TabStop = False
        ' 
        ' Txt_Ver
        ' 
        Txt_Ver.Location = New Point(247, 99)
        Txt_Ver.Name = "Txt_Ver"
        Txt_Ver.Size = New Size(173, 23)
        Txt_Ver.TabIndex = 5
        Txt_Ver.TabStop = False
        ' 
        ' Lbl_Control2
        ' 
        Lbl_Control2.AutoSize = True
        Lbl_Control2.Location = New Point(45, 342)
        Lbl_Control2.Name = "Lbl_Control2"
        Lbl_Control2.Size = New Size(43, 15)
        Lbl_Control2.TabIndex = 3
        Lbl_Control2.Text = "000000"
        ' 
        ' Lbl_Control1
        ' 
        Lbl_Control1.AutoSize = True
        Lbl_Control1.Location = New Point(45, 268)
        Lbl_Control1.Name = "Lbl_Control1"
        Lbl_Control1.Size = New Size(43, 15)
        Lbl_Control1.TabIndex = 3
        Lbl_Control1.Text = "000000"
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.Location = New Point(45, 314)
        Label9.Name = "Label9"
        Label9.Size = New Size(76, 15)
        Label9.TabIndex = 3
        Label9.Text = "コマンドテキスト"
        ' 
        ' Lbl_CommandLine
        ' 
        Lbl_CommandLine.AutoSize = True
        Lbl_CommandLine.Location = New Point(45, 194)
        Lbl_CommandLine.Name = "Lbl_CommandLine"
        Lbl_CommandLine.Size = New Size(43, 15)
        Lbl_CommandLine.TabIndex = 3
        Lbl_CommandLine.Text = "000000"
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Location = New Point(45, 240)
        Label7.Name = "Label7"
        Label7.Size = New Size(59, 15)
        Label7.TabIndex = 3
        Label7.Text = "コントロール"
        ' 
        ' PictureBox6
        ' 
        PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), Image)
        PictureBox6.Location = New Point(19, 312)
        PictureBox6.Name = "PictureBox6"
        PictureBox6.Size = New Size(20, 20)
        PictureBox6.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox6.TabIndex = 2
        PictureBox6.TabStop = False
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(45, 166)
        Label5.Name = "Label5"
        Label5.Size = New Size(67, 15)
        Label5.TabIndex = 3
        Label5.Text = "コマンドライン"
        ' 
        ' PictureBox5
        ' 
        PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), Image)
        PictureBox5.Location = New Point(19, 238)
        PictureBox5.Name = "PictureBox5"
        PictureBox5.Size = New Size(20, 20)
        PictureBox5.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox5.TabIndex = 2
        PictureBox5.TabStop = False
        ' 
        ' Lbl_Cadapp
        ' 
        Lbl_Cadapp.AutoSize = True
        Lbl_Cadapp.Location = New Point(45, 56)
        Lbl_Cadapp.Name = "Lbl_Cadapp"
        Lbl_Cadapp.Size = New Size(43, 15)
        Lbl_Cadapp.TabIndex = 3
        Lbl_Cadapp.Text = "000000"
        ' 
        ' PictureBox4
        ' 
        PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), Image)
        PictureBox4.Location = New Point(19, 164)
        PictureBox4.Name = "PictureBox4"
        PictureBox4.Size = New Size(20, 20)
        PictureBox4.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox4.TabIndex = 2
        PictureBox4.TabStop = False
        ' 
        ' Label11
        ' 
        Label11.AutoSize = True
        Label11.Location = New Point(163, 102)
        Label11.Name = "Label11"
        Label11.Size = New Size(78, 15)
        Label11.TabIndex = 3
        Label11.Text = "IJCAD Version"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(45, 28)
        Label3.Name = "Label3"
        Label3.Size = New Size(55, 15)
        Label3.TabIndex = 3
        Label3.Text = "CAD App"
        ' 
        ' PictureBox7
        ' 
        PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), Image)
        PictureBox7.Location = New Point(137, 100)
        PictureBox7.Name = "PictureBox7"
        PictureBox7.Size = New Size(20, 20)
        PictureBox7.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox7.TabIndex = 2
        PictureBox7.TabStop = False
        ' 
        ' PictureBox3
        ' 
        PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), Image)
        PictureBox3.Location = New Point(19, 26)
        PictureBox3.Name = "PictureBox3"
        PictureBox3.Size = New Size(20, 20)
        PictureBox3.SizeMode = PictureBoxSizeMode.CenterImage
        PictureBox3.TabIndex = 2
        PictureBox3.TabStop = False
        ' 
        ' Panel4
        ' 
        Panel4.Dock = DockStyle.Left
        Panel4.Location = New Point(0, 0)
        Panel4.Name = "Panel4"
        Panel4.Size = New Size(5, 870)
        Panel4.TabIndex = 1
        ' 
        ' Panel5
        ' 
        Panel5.Dock = DockStyle.Right
        Panel5.Location = New Point(1300, 0)
        Panel5.Name = "Panel5"
        Panel5.Size = New Size(5, 870)
        Panel5.TabIndex = 2
        ' 
        ' Panel6
        ' 
        Panel6.Dock = DockStyle.Top
        Panel6.Location = New Point(5, 0)
        Panel6.Name = "Panel6"
        Panel6.Size = New Size(1295, 5)
        Panel6.TabIndex = 3
        ' 
        ' Panel7
        ' 
        Panel7.Dock = DockStyle.Bottom
        Panel7.Location = New Point(5, 865)
        Panel7.Name = "Panel7"
        Panel7.Size = New Size(1295, 5)
        Panel7.TabIndex = 4
        ' 
        ' Timer1
        ' 
        Timer1.Enabled = True
        ' 
        ' Form1
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1305, 870)
        Controls.Add(TabControl1)
        Controls.Add(Panel7)
        Controls.Add(Panel6)
        Controls.Add(Panel5)
        Controls.Add(Panel4)
        Font = New Font("Yu Gothic UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(128))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "Form1"
        Text = "Click GET! - IJCADオブジェクトプロパティ"
        TabControl1.ResumeLayout(False)
        TabPage1.ResumeLayout(False)
        TabPage1.PerformLayout()
        SplitContainer1.Panel1.ResumeLayout(False)
        SplitContainer1.Panel2.ResumeLayout(False)
        CType(SplitContainer1, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer1.ResumeLayout(False)
        SplitContainer2.Panel1.ResumeLayout(False)
        SplitContainer2.Panel2.ResumeLayout(False)
        CType(SplitContainer2, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer2.ResumeLayout(False)
        SplitContainer3.Panel1.ResumeLayout(False)
        SplitContainer3.Panel2.ResumeLayout(False)
        CType(SplitContainer3, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer3.ResumeLayout(False)
        CType(DGV_Object, ComponentModel.ISupportInitialize).EndInit()
        ContextMenuStrip1.ResumeLayout(False)
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        CType(Pic_CadState, ComponentModel.ISupportInitialize).EndInit()
        CType(DGV_Seachtext, ComponentModel.ISupportInitialize).EndInit()
        Panel9.ResumeLayout(False)
        Panel9.PerformLayout()
        CType(PictureBox2, ComponentModel.ISupportInitialize).EndInit()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        CType(PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        TabControl2.ResumeLayout(False)
        TabPage3.ResumeLayout(False)
        TabPage3.PerformLayout()
        CType(Nud_Retsu, ComponentModel.ISupportInitialize).EndInit()
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        CType(PictureBox10, ComponentModel.ISupportInitialize).EndInit()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        CType(PictureBox9, ComponentModel.ISupportInitialize).EndInit()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        CType(PictureBox8, ComponentModel.ISupportInitialize).EndInit()
        TabPage4.ResumeLayout(False)
        TabPage4.PerformLayout()
        Panel3.ResumeLayout(False)
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        TabPage2.ResumeLayout(False)
        TabPage2.PerformLayout()
        CType(Nud_Height, ComponentModel.ISupportInitialize).EndInit()
        CType(Nud_Width, ComponentModel.ISupportInitialize).EndInit()
        CType(DGV_DXFout, ComponentModel.ISupportInitialize).EndInit()
        ToolStrip2.ResumeLayout(False)
        ToolStrip2.PerformLayout()
        TabPage5.ResumeLayout(False)
        Panel8.ResumeLayout(False)
        Panel8.PerformLayout()
        CType(PictureBox11, ComponentModel.ISupportInitialize).EndInit()
        GroupBox4.ResumeLayout(False)
        GroupBox4.PerformLayout()
        CType(PictureBox6, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox5, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox4, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox7, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox3, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents Btn_Start As ToolStripButton
    Friend WithEvents Btn_Stop As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents ListView1 As ListView
    Friend WithEvents ImageList32 As ImageList
    Friend WithEvents ImageList16 As ImageList
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents SplitContainer3 As SplitContainer
    Friend WithEvents DGV_Object As DoubleBufferingDataGridView
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Lbl_CadState As Label
    Friend WithEvents Pic_CadState As PictureBox
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Btn_Close As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Txt_CommandLine As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents ProgressBar1 As ToolStripProgressBar
    Friend WithEvents Btn_Average As ToolStripButton
    Friend WithEvents Btn_Sort As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents Btn_Link As ToolStripButton
    Friend WithEvents Btn_Cancel As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents Btn_Table As ToolStripButton
    Friend WithEvents Btn_DXFLoad As ToolStripButton
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents Btn_Paste As ToolStripButton
    Friend WithEvents Btn_Clear As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents Btn_DXFout As ToolStripButton
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Txt_CircleDAve As TextBox
    Friend WithEvents Txt_CircleRAve As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Txt_LineAngleAve As TextBox
    Friend WithEvents Txt_LineLengthAve As TextBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Txt_ArcLengthAve As TextBox
    Friend WithEvents Txt_ArcAngleAve As TextBox
    Friend WithEvents Txt_ArcRAve As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Txt_CircleAreaAve As TextBox
    Friend WithEvents Txt_CircumferenceAve As TextBox
    Friend WithEvents Rbt_SortX As RadioButton
    Friend WithEvents Rbt_SortClick As RadioButton
    Friend WithEvents Rbt_SortY As RadioButton
    Friend WithEvents Label18 As Label
    Friend WithEvents PictureBox10 As PictureBox
    Friend WithEvents PictureBox9 As PictureBox
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents Lbl_Percentage As ToolStripLabel
    Friend WithEvents Nud_Retsu As NumericUpDown
    Friend WithEvents Lbl_Retsu As ToolStripLabel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Lst_Control2 As ListBox
    Friend WithEvents Lst_Control1 As ListBox
    Friend WithEvents Lst_CommandLine As ListBox
    Friend WithEvents Lst_Cadapp As ListBox
    Friend WithEvents Txt_Ver As TextBox
    Friend WithEvents Lbl_Control2 As Label
    Friend WithEvents Lbl_Control1 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Lbl_CommandLine As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents Label5 As Label
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents Lbl_Cadapp As Label
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Chk_SaveAs As CheckBox
    Friend WithEvents Chk_CadOpen As CheckBox
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents Btn_AlignL As ToolStripButton
    Friend WithEvents Btn_AlignC As ToolStripButton
    Friend WithEvents Btn_AlignR As ToolStripButton
    Friend WithEvents Chk_AutoWidth As CheckBox
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents Nud_Height As NumericUpDown
    Friend WithEvents Nud_Width As NumericUpDown
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As ToolStripLabel
    Friend WithEvents Txt_LayerMoji As ToolStripTextBox
    Friend WithEvents ToolStripLabel4 As ToolStripLabel
    Friend WithEvents Txt_LayerLine As ToolStripTextBox
    Friend WithEvents Lbl_CadState2 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents ProgressBar2 As ProgressBar
    Friend WithEvents DGV_DXFout As DoubleBufferingDataGridView
    Friend WithEvents DGV_Seachtext As DoubleBufferingDataGridView
End Class
