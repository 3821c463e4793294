Partial Class Editor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Editor))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ControlText = New System.Windows.Forms.TextBox()
        Me.ObjectPanel = New System.Windows.Forms.Panel()
        Me.SmushRight = New System.Windows.Forms.PictureBox()
        Me.ExpandLeft = New System.Windows.Forms.PictureBox()
        Me.PropertyList = New System.Windows.Forms.DataGridView()
        Me.Setting = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ObjectListLabel = New System.Windows.Forms.Label()
        Me.ObjectList = New System.Windows.Forms.ListBox()
        Me.ObjectSettingsLabel = New System.Windows.Forms.Label()
        Me.EditorPanel = New System.Windows.Forms.Panel()
        Me.FullScreenButton = New System.Windows.Forms.Button()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.VertRuler = New System.Windows.Forms.PictureBox()
        Me.HorzRuler = New System.Windows.Forms.PictureBox()
        Me.DocumentContainer = New System.Windows.Forms.Panel()
        Me.DSL = New System.Windows.Forms.PictureBox()
        Me.DSR = New System.Windows.Forms.PictureBox()
        Me.DST = New System.Windows.Forms.PictureBox()
        Me.DSB = New System.Windows.Forms.PictureBox()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ModelLine = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Zorder1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.UndoMovesGroup = New System.Windows.Forms.Panel()
        Me.RedoMoves = New System.Windows.Forms.Label()
        Me.UndoMoves = New System.Windows.Forms.Label()
        Me.ViewGridCheckBox = New System.Windows.Forms.CheckBox()
        Me.OutPutPreview = New System.Windows.Forms.Button()
        Me.Link_Help = New System.Windows.Forms.LinkLabel()
        Me.SaveImageof = New System.Windows.Forms.PictureBox()
        Me.NewDocument = New System.Windows.Forms.PictureBox()
        Me.Command_Print = New System.Windows.Forms.PictureBox()
        Me.Command_Save = New System.Windows.Forms.PictureBox()
        Me.Command_Open = New System.Windows.Forms.PictureBox()
        Me.PageSetupList = New System.Windows.Forms.ComboBox()
        Me.PageSizeLabel = New System.Windows.Forms.Label()
        Me.ColorSchemePicture = New System.Windows.Forms.PictureBox()
        Me.HiddenPictures = New System.Windows.Forms.Panel()
        Me.im3 = New System.Windows.Forms.PictureBox()
        Me.IM1 = New System.Windows.Forms.PictureBox()
        Me.IM2 = New System.Windows.Forms.PictureBox()
        Me.Pic_CloseHover = New System.Windows.Forms.PictureBox()
        Me.Pic_Close = New System.Windows.Forms.PictureBox()
        Me.Pic_Expand = New System.Windows.Forms.PictureBox()
        Me.Pic_Collapse = New System.Windows.Forms.PictureBox()
        Me.Zorder2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpenFilesContainer = New System.Windows.Forms.Panel()
        Me.CloseDocumentButton = New System.Windows.Forms.PictureBox()
        Me.ToolboxPanel = New System.Windows.Forms.Panel()
        Me.DrawLineButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DocHeight = New System.Windows.Forms.TextBox()
        Me.Text3dButton = New System.Windows.Forms.Button()
        Me.ToolBoxLabel = New System.Windows.Forms.Label()
        Me.ArtTextButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DocWidth = New System.Windows.Forms.TextBox()
        Me.PictureButton = New System.Windows.Forms.Button()
        Me.TextButton = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RedrawTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.Menu_RightClick = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.Menu_PictureMode = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Color = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintDoc = New System.Drawing.Printing.PrintDocument()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Fonts = New System.Windows.Forms.ComboBox()
        Me.FontSize = New System.Windows.Forms.ComboBox()
        Me.MakeSameSize = New System.Windows.Forms.Label()
        Me.AlignBottoms = New System.Windows.Forms.Label()
        Me.AlignTops = New System.Windows.Forms.Label()
        Me.AlignRightButton = New System.Windows.Forms.Label()
        Me.AlignLeftButton = New System.Windows.Forms.Label()
        Me.CenterVertical = New System.Windows.Forms.Label()
        Me.CenterHorizontal = New System.Windows.Forms.Label()
        Me.BringToFrontButton = New System.Windows.Forms.Label()
        Me.SendToBackButton = New System.Windows.Forms.Label()
        Me.RotateUp = New System.Windows.Forms.PictureBox()
        Me.RotateDown = New System.Windows.Forms.PictureBox()
        Me.RightJustify = New System.Windows.Forms.Label()
        Me.CenterJustify = New System.Windows.Forms.Label()
        Me.LeftJustify = New System.Windows.Forms.Label()
        Me.RevertImage = New System.Windows.Forms.PictureBox()
        Me.colors = New System.Windows.Forms.ColorDialog()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.OpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.Menu_Boolean = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TrueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FalseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Font = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Menu_Load = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ObjectCaptionLabel = New System.Windows.Forms.Label()
        Me.EditorToolBar = New System.Windows.Forms.Panel()
        Me.TextAlighnmentGroup = New System.Windows.Forms.Panel()
        Me.FontBackColor = New System.Windows.Forms.PictureBox()
        Me.TextStyleGroup = New System.Windows.Forms.Panel()
        Me.FontColor = New System.Windows.Forms.Label()
        Me.UnderLine = New System.Windows.Forms.Label()
        Me.Italics = New System.Windows.Forms.Label()
        Me.Bold = New System.Windows.Forms.Label()
        Me.Panel_ObjectCaptoin = New System.Windows.Forms.Panel()
        Me.CenteringGroup = New System.Windows.Forms.Panel()
        Me.DepthOrderGroup = New System.Windows.Forms.Panel()
        Me.PollTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FontDialog2 = New System.Windows.Forms.FontDialog()
        Me.ArrowKeyTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ColorPaletPanel = New System.Windows.Forms.Panel()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.SelectedColor = New System.Windows.Forms.PictureBox()
        Me.ExtenedColorPalete = New System.Windows.Forms.Panel()
        Me.SetTransparentLink = New System.Windows.Forms.LinkLabel()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ColorPaleteLabel = New System.Windows.Forms.Label()
        Me.Color1 = New System.Windows.Forms.PictureBox()
        Me.MoreColorsLink = New System.Windows.Forms.LinkLabel()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.GridTimer = New System.Windows.Forms.Timer(Me.components)
        Me.VideoTimer = New System.Windows.Forms.Timer(Me.components)
        Me.HorzMarker2 = New System.Windows.Forms.PictureBox()
        Me.VertMaker2 = New System.Windows.Forms.PictureBox()
        Me.HorzMarker = New System.Windows.Forms.PictureBox()
        Me.VertMaker = New System.Windows.Forms.PictureBox()
        Me.DocumentListPicture = New System.Windows.Forms.PictureBox()
        Me.ObjectPanel.SuspendLayout()
        CType(Me.SmushRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExpandLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PropertyList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EditorPanel.SuspendLayout()
        CType(Me.VertRuler, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HorzRuler, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DocumentContainer.SuspendLayout()
        CType(Me.DSL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Zorder1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.UndoMovesGroup.SuspendLayout()
        CType(Me.SaveImageof, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Command_Print, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Command_Save, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Command_Open, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColorSchemePicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HiddenPictures.SuspendLayout()
        CType(Me.im3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IM1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IM2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_CloseHover, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Expand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Collapse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Zorder2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OpenFilesContainer.SuspendLayout()
        CType(Me.CloseDocumentButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolboxPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Menu_PictureMode.SuspendLayout()
        Me.Menu_Color.SuspendLayout()
        CType(Me.RotateUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RotateDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RevertImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Menu_Boolean.SuspendLayout()
        Me.Menu_Load.SuspendLayout()
        Me.EditorToolBar.SuspendLayout()
        Me.TextAlighnmentGroup.SuspendLayout()
        CType(Me.FontBackColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TextStyleGroup.SuspendLayout()
        Me.Panel_ObjectCaptoin.SuspendLayout()
        Me.CenteringGroup.SuspendLayout()
        Me.DepthOrderGroup.SuspendLayout()
        Me.ColorPaletPanel.SuspendLayout()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectedColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Color1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HorzMarker2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VertMaker2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HorzMarker, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VertMaker, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentListPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ControlText
        '
        Me.ControlText.AcceptsReturn = True
        Me.ControlText.AcceptsTab = True
        Me.ControlText.BackColor = System.Drawing.Color.Black
        Me.ControlText.ForeColor = System.Drawing.Color.Yellow
        Me.ControlText.Location = New System.Drawing.Point(5, 72)
        Me.ControlText.Multiline = True
        Me.ControlText.Name = "ControlText"
        Me.ControlText.Size = New System.Drawing.Size(630, 36)
        Me.ControlText.TabIndex = 41
        Me.ControlText.TabStop = False
        '
        'ObjectPanel
        '
        Me.ObjectPanel.Controls.Add(Me.SmushRight)
        Me.ObjectPanel.Controls.Add(Me.ExpandLeft)
        Me.ObjectPanel.Controls.Add(Me.PropertyList)
        Me.ObjectPanel.Controls.Add(Me.ObjectListLabel)
        Me.ObjectPanel.Controls.Add(Me.ObjectList)
        Me.ObjectPanel.Controls.Add(Me.ObjectSettingsLabel)
        Me.ObjectPanel.Location = New System.Drawing.Point(836, 171)
        Me.ObjectPanel.Name = "ObjectPanel"
        Me.ObjectPanel.Size = New System.Drawing.Size(167, 594)
        Me.ObjectPanel.TabIndex = 48
        '
        'SmushRight
        '
        Me.SmushRight.Location = New System.Drawing.Point(203, 202)
        Me.SmushRight.Name = "SmushRight"
        Me.SmushRight.Size = New System.Drawing.Size(18, 19)
        Me.SmushRight.TabIndex = 18
        Me.SmushRight.TabStop = False
        Me.SmushRight.Visible = False
        '
        'ExpandLeft
        '
        Me.ExpandLeft.Location = New System.Drawing.Point(179, 202)
        Me.ExpandLeft.Name = "ExpandLeft"
        Me.ExpandLeft.Size = New System.Drawing.Size(18, 19)
        Me.ExpandLeft.TabIndex = 17
        Me.ExpandLeft.TabStop = False
        Me.ExpandLeft.Visible = False
        '
        'PropertyList
        '
        Me.PropertyList.AllowUserToAddRows = False
        Me.PropertyList.AllowUserToDeleteRows = False
        Me.PropertyList.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Lime
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PropertyList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.PropertyList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PropertyList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Setting, Me.Value})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PropertyList.DefaultCellStyle = DataGridViewCellStyle3
        Me.PropertyList.GridColor = System.Drawing.Color.DimGray
        Me.PropertyList.Location = New System.Drawing.Point(3, 265)
        Me.PropertyList.MultiSelect = False
        Me.PropertyList.Name = "PropertyList"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PropertyList.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.PropertyList.RowHeadersVisible = False
        Me.PropertyList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PropertyList.Size = New System.Drawing.Size(161, 318)
        Me.PropertyList.TabIndex = 14
        Me.PropertyList.TabStop = False
        '
        'Setting
        '
        Me.Setting.Frozen = True
        Me.Setting.HeaderText = "Setting"
        Me.Setting.Name = "Setting"
        Me.Setting.ReadOnly = True
        '
        'Value
        '
        Me.Value.Frozen = True
        Me.Value.HeaderText = "Value"
        Me.Value.Name = "Value"
        '
        'ObjectListLabel
        '
        Me.ObjectListLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ObjectListLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ObjectListLabel.ForeColor = System.Drawing.Color.Yellow
        Me.ObjectListLabel.Location = New System.Drawing.Point(2, 1)
        Me.ObjectListLabel.Name = "ObjectListLabel"
        Me.ObjectListLabel.Size = New System.Drawing.Size(165, 18)
        Me.ObjectListLabel.TabIndex = 15
        Me.ObjectListLabel.Text = "Document Objects"
        Me.ObjectListLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ObjectList
        '
        Me.ObjectList.BackColor = System.Drawing.Color.Black
        Me.ObjectList.ForeColor = System.Drawing.Color.Yellow
        Me.ObjectList.FormattingEnabled = True
        Me.ObjectList.Location = New System.Drawing.Point(3, 22)
        Me.ObjectList.Name = "ObjectList"
        Me.ObjectList.Size = New System.Drawing.Size(162, 212)
        Me.ObjectList.TabIndex = 3
        Me.ObjectList.TabStop = False
        '
        'ObjectSettingsLabel
        '
        Me.ObjectSettingsLabel.BackColor = System.Drawing.Color.Black
        Me.ObjectSettingsLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ObjectSettingsLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ObjectSettingsLabel.Location = New System.Drawing.Point(1, 243)
        Me.ObjectSettingsLabel.Name = "ObjectSettingsLabel"
        Me.ObjectSettingsLabel.Size = New System.Drawing.Size(163, 19)
        Me.ObjectSettingsLabel.TabIndex = 16
        Me.ObjectSettingsLabel.Text = "Object Settings"
        Me.ObjectSettingsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'EditorPanel
        '
        Me.EditorPanel.BackColor = System.Drawing.Color.DimGray
        Me.EditorPanel.Controls.Add(Me.FullScreenButton)
        Me.EditorPanel.Controls.Add(Me.VScrollBar1)
        Me.EditorPanel.Controls.Add(Me.HScrollBar1)
        Me.EditorPanel.Controls.Add(Me.VertRuler)
        Me.EditorPanel.Controls.Add(Me.HorzRuler)
        Me.EditorPanel.Controls.Add(Me.DocumentContainer)
        Me.EditorPanel.Location = New System.Drawing.Point(151, 161)
        Me.EditorPanel.Name = "EditorPanel"
        Me.EditorPanel.Size = New System.Drawing.Size(683, 632)
        Me.EditorPanel.TabIndex = 50
        '
        'FullScreenButton
        '
        Me.FullScreenButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.FullScreenButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FullScreenButton.Location = New System.Drawing.Point(1, 0)
        Me.FullScreenButton.Name = "FullScreenButton"
        Me.FullScreenButton.Size = New System.Drawing.Size(18, 15)
        Me.FullScreenButton.TabIndex = 26
        Me.FullScreenButton.Text = "F"
        Me.ToolTip1.SetToolTip(Me.FullScreenButton, "Maximize/Normalize Page Area")
        Me.FullScreenButton.UseVisualStyleBackColor = False
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(662, -1)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(16, 613)
        Me.VScrollBar1.TabIndex = 23
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(0, 613)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(658, 19)
        Me.HScrollBar1.TabIndex = 22
        '
        'VertRuler
        '
        Me.VertRuler.BackColor = System.Drawing.Color.Gainsboro
        Me.VertRuler.Location = New System.Drawing.Point(3, 16)
        Me.VertRuler.Name = "VertRuler"
        Me.VertRuler.Size = New System.Drawing.Size(18, 596)
        Me.VertRuler.TabIndex = 24
        Me.VertRuler.TabStop = False
        '
        'HorzRuler
        '
        Me.HorzRuler.BackColor = System.Drawing.Color.Gainsboro
        Me.HorzRuler.Location = New System.Drawing.Point(19, 0)
        Me.HorzRuler.Name = "HorzRuler"
        Me.HorzRuler.Size = New System.Drawing.Size(663, 18)
        Me.HorzRuler.TabIndex = 25
        Me.HorzRuler.TabStop = False
        '
        'DocumentContainer
        '
        Me.DocumentContainer.BackColor = System.Drawing.Color.DimGray
        Me.DocumentContainer.Controls.Add(Me.DSL)
        Me.DocumentContainer.Controls.Add(Me.DSR)
        Me.DocumentContainer.Controls.Add(Me.DST)
        Me.DocumentContainer.Controls.Add(Me.DSB)
        Me.DocumentContainer.Controls.Add(Me.ShapeContainer2)
        Me.DocumentContainer.Location = New System.Drawing.Point(19, 16)
        Me.DocumentContainer.Name = "DocumentContainer"
        Me.DocumentContainer.Size = New System.Drawing.Size(617, 578)
        Me.DocumentContainer.TabIndex = 25
        '
        'DSL
        '
        Me.DSL.BackColor = System.Drawing.Color.Green
        Me.DSL.Location = New System.Drawing.Point(183, 426)
        Me.DSL.Name = "DSL"
        Me.DSL.Size = New System.Drawing.Size(1, 77)
        Me.DSL.TabIndex = 55
        Me.DSL.TabStop = False
        Me.DSL.Visible = False
        '
        'DSR
        '
        Me.DSR.BackColor = System.Drawing.Color.Green
        Me.DSR.Location = New System.Drawing.Point(205, 427)
        Me.DSR.Name = "DSR"
        Me.DSR.Size = New System.Drawing.Size(1, 77)
        Me.DSR.TabIndex = 56
        Me.DSR.TabStop = False
        Me.DSR.Visible = False
        '
        'DST
        '
        Me.DST.BackColor = System.Drawing.Color.Green
        Me.DST.Location = New System.Drawing.Point(160, 427)
        Me.DST.Name = "DST"
        Me.DST.Size = New System.Drawing.Size(77, 1)
        Me.DST.TabIndex = 57
        Me.DST.TabStop = False
        Me.DST.Visible = False
        '
        'DSB
        '
        Me.DSB.BackColor = System.Drawing.Color.Green
        Me.DSB.Location = New System.Drawing.Point(158, 458)
        Me.DSB.Name = "DSB"
        Me.DSB.Size = New System.Drawing.Size(77, 1)
        Me.DSB.TabIndex = 58
        Me.DSB.TabStop = False
        Me.DSB.Visible = False
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.ModelLine})
        Me.ShapeContainer2.Size = New System.Drawing.Size(617, 578)
        Me.ShapeContainer2.TabIndex = 59
        Me.ShapeContainer2.TabStop = False
        '
        'ModelLine
        '
        Me.ModelLine.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ModelLine.Name = "ModelLine"
        Me.ModelLine.Visible = False
        Me.ModelLine.X1 = 167
        Me.ModelLine.X2 = 240
        Me.ModelLine.Y1 = 398
        Me.ModelLine.Y2 = 394
        '
        'Zorder1
        '
        Me.Zorder1.AllowUserToAddRows = False
        Me.Zorder1.AllowUserToDeleteRows = False
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Zorder1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.Zorder1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Zorder1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Zorder1.DefaultCellStyle = DataGridViewCellStyle13
        Me.Zorder1.Location = New System.Drawing.Point(56, 782)
        Me.Zorder1.Name = "Zorder1"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Zorder1.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.Zorder1.RowHeadersVisible = False
        Me.Zorder1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Zorder1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Zorder1.Size = New System.Drawing.Size(28, 32)
        Me.Zorder1.TabIndex = 45
        Me.Zorder1.TabStop = False
        Me.Zorder1.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn1.Width = 75
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn2.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.UndoMovesGroup)
        Me.Panel2.Controls.Add(Me.ViewGridCheckBox)
        Me.Panel2.Controls.Add(Me.OutPutPreview)
        Me.Panel2.Controls.Add(Me.Link_Help)
        Me.Panel2.Controls.Add(Me.SaveImageof)
        Me.Panel2.Controls.Add(Me.NewDocument)
        Me.Panel2.Controls.Add(Me.Command_Print)
        Me.Panel2.Controls.Add(Me.Command_Save)
        Me.Panel2.Controls.Add(Me.Command_Open)
        Me.Panel2.Controls.Add(Me.PageSetupList)
        Me.Panel2.Controls.Add(Me.PageSizeLabel)
        Me.Panel2.Controls.Add(Me.ColorSchemePicture)
        Me.Panel2.Location = New System.Drawing.Point(4, 17)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(631, 29)
        Me.Panel2.TabIndex = 43
        '
        'UndoMovesGroup
        '
        Me.UndoMovesGroup.BackgroundImage = My.Resources.Resources.undomoves
        Me.UndoMovesGroup.Controls.Add(Me.RedoMoves)
        Me.UndoMovesGroup.Controls.Add(Me.UndoMoves)
        Me.UndoMovesGroup.Location = New System.Drawing.Point(358, 4)
        Me.UndoMovesGroup.Name = "UndoMovesGroup"
        Me.UndoMovesGroup.Size = New System.Drawing.Size(58, 22)
        Me.UndoMovesGroup.TabIndex = 56
        '
        'RedoMoves
        '
        Me.RedoMoves.Location = New System.Drawing.Point(36, 0)
        Me.RedoMoves.Name = "RedoMoves"
        Me.RedoMoves.Size = New System.Drawing.Size(19, 20)
        Me.RedoMoves.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.RedoMoves, "Redo Move")
        '
        'UndoMoves
        '
        Me.UndoMoves.Location = New System.Drawing.Point(3, -1)
        Me.UndoMoves.Name = "UndoMoves"
        Me.UndoMoves.Size = New System.Drawing.Size(19, 20)
        Me.UndoMoves.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.UndoMoves, "Undo Move")
        '
        'ViewGridCheckBox
        '
        Me.ViewGridCheckBox.AutoSize = True
        Me.ViewGridCheckBox.Location = New System.Drawing.Point(530, 7)
        Me.ViewGridCheckBox.Name = "ViewGridCheckBox"
        Me.ViewGridCheckBox.Size = New System.Drawing.Size(71, 17)
        Me.ViewGridCheckBox.TabIndex = 55
        Me.ViewGridCheckBox.TabStop = False
        Me.ViewGridCheckBox.Text = "View Grid"
        Me.ViewGridCheckBox.UseVisualStyleBackColor = True
        '
        'OutPutPreview
        '
        Me.OutPutPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OutPutPreview.Location = New System.Drawing.Point(419, 2)
        Me.OutPutPreview.Name = "OutPutPreview"
        Me.OutPutPreview.Size = New System.Drawing.Size(104, 23)
        Me.OutPutPreview.TabIndex = 15
        Me.OutPutPreview.TabStop = False
        Me.OutPutPreview.Text = "Output Preview"
        Me.OutPutPreview.UseVisualStyleBackColor = True
        '
        'Link_Help
        '
        Me.Link_Help.AutoSize = True
        Me.Link_Help.LinkColor = System.Drawing.Color.Yellow
        Me.Link_Help.Location = New System.Drawing.Point(601, 8)
        Me.Link_Help.Name = "Link_Help"
        Me.Link_Help.Size = New System.Drawing.Size(29, 13)
        Me.Link_Help.TabIndex = 13
        Me.Link_Help.TabStop = True
        Me.Link_Help.Text = "Help"
        '
        'SaveImageof
        '
        Me.SaveImageof.Image = My.Resources.Resources.saveimage
        Me.SaveImageof.Location = New System.Drawing.Point(89, 4)
        Me.SaveImageof.Name = "SaveImageof"
        Me.SaveImageof.Size = New System.Drawing.Size(22, 24)
        Me.SaveImageof.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.SaveImageof.TabIndex = 10
        Me.SaveImageof.TabStop = False
        Me.ToolTip1.SetToolTip(Me.SaveImageof, "Save Document as an Image")
        '
        'NewDocument
        '
        Me.NewDocument.Image = My.Resources.Resources.NewDocument
        Me.NewDocument.Location = New System.Drawing.Point(3, 3)
        Me.NewDocument.Name = "NewDocument"
        Me.NewDocument.Size = New System.Drawing.Size(24, 24)
        Me.NewDocument.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.NewDocument.TabIndex = 8
        Me.NewDocument.TabStop = False
        Me.ToolTip1.SetToolTip(Me.NewDocument, "Open  A Blank New Document")
        '
        'Command_Print
        '
        Me.Command_Print.BackgroundImage = My.Resources.Resources.Print
        Me.Command_Print.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Command_Print.Location = New System.Drawing.Point(69, 3)
        Me.Command_Print.Name = "Command_Print"
        Me.Command_Print.Size = New System.Drawing.Size(25, 22)
        Me.Command_Print.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Command_Print.TabIndex = 2
        Me.Command_Print.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Command_Print, "Print Current Document")
        '
        'Command_Save
        '
        Me.Command_Save.Image = My.Resources.Resources.Save
        Me.Command_Save.Location = New System.Drawing.Point(48, 3)
        Me.Command_Save.Name = "Command_Save"
        Me.Command_Save.Size = New System.Drawing.Size(22, 24)
        Me.Command_Save.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Command_Save.TabIndex = 1
        Me.Command_Save.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Command_Save, "Save Current Document")
        '
        'Command_Open
        '
        Me.Command_Open.Image = My.Resources.Resources.Openfiles
        Me.Command_Open.Location = New System.Drawing.Point(27, 3)
        Me.Command_Open.Name = "Command_Open"
        Me.Command_Open.Size = New System.Drawing.Size(22, 24)
        Me.Command_Open.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Command_Open.TabIndex = 0
        Me.Command_Open.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Command_Open, "Open An Exisiting Document")
        '
        'PageSetupList
        '
        Me.PageSetupList.BackColor = System.Drawing.Color.Black
        Me.PageSetupList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PageSetupList.ForeColor = System.Drawing.Color.Lime
        Me.PageSetupList.FormattingEnabled = True
        Me.PageSetupList.Items.AddRange(New Object() {"8.5"" X 11"" (Portrait)", "8.5"" x 11"" (Greeting Card)", "8.5"" x 11"" (Business Card)", "11"" X 8.5"" (Land Scape)", "11"" X 8.5"" (Tri-Fold)"})
        Me.PageSetupList.Location = New System.Drawing.Point(209, 4)
        Me.PageSetupList.Name = "PageSetupList"
        Me.PageSetupList.Size = New System.Drawing.Size(146, 21)
        Me.PageSetupList.TabIndex = 12
        Me.PageSetupList.TabStop = False
        '
        'PageSizeLabel
        '
        Me.PageSizeLabel.BackColor = System.Drawing.Color.Transparent
        Me.PageSizeLabel.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PageSizeLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PageSizeLabel.Location = New System.Drawing.Point(142, -1)
        Me.PageSizeLabel.Name = "PageSizeLabel"
        Me.PageSizeLabel.Size = New System.Drawing.Size(70, 29)
        Me.PageSizeLabel.TabIndex = 11
        Me.PageSizeLabel.Text = "Page Setup:"
        Me.PageSizeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ColorSchemePicture
        '
        Me.ColorSchemePicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ColorSchemePicture.Image = My.Resources.Resources.nightday3
        Me.ColorSchemePicture.Location = New System.Drawing.Point(112, 1)
        Me.ColorSchemePicture.Name = "ColorSchemePicture"
        Me.ColorSchemePicture.Size = New System.Drawing.Size(30, 28)
        Me.ColorSchemePicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ColorSchemePicture.TabIndex = 54
        Me.ColorSchemePicture.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ColorSchemePicture, "Change The Color Scheme")
        '
        'HiddenPictures
        '
        Me.HiddenPictures.Controls.Add(Me.im3)
        Me.HiddenPictures.Controls.Add(Me.IM1)
        Me.HiddenPictures.Controls.Add(Me.IM2)
        Me.HiddenPictures.Controls.Add(Me.Pic_CloseHover)
        Me.HiddenPictures.Controls.Add(Me.Pic_Close)
        Me.HiddenPictures.Controls.Add(Me.Pic_Expand)
        Me.HiddenPictures.Controls.Add(Me.Pic_Collapse)
        Me.HiddenPictures.Location = New System.Drawing.Point(22, 510)
        Me.HiddenPictures.Name = "HiddenPictures"
        Me.HiddenPictures.Size = New System.Drawing.Size(67, 100)
        Me.HiddenPictures.TabIndex = 44
        Me.HiddenPictures.Visible = False
        '
        'im3
        '
        Me.im3.InitialImage = CType(resources.GetObject("im3.InitialImage"), System.Drawing.Image)
        Me.im3.Location = New System.Drawing.Point(91, 86)
        Me.im3.Name = "im3"
        Me.im3.Size = New System.Drawing.Size(76, 68)
        Me.im3.TabIndex = 13
        Me.im3.TabStop = False
        '
        'IM1
        '
        Me.IM1.InitialImage = CType(resources.GetObject("IM1.InitialImage"), System.Drawing.Image)
        Me.IM1.Location = New System.Drawing.Point(16, 100)
        Me.IM1.Name = "IM1"
        Me.IM1.Size = New System.Drawing.Size(76, 68)
        Me.IM1.TabIndex = 12
        Me.IM1.TabStop = False
        '
        'IM2
        '
        Me.IM2.InitialImage = CType(resources.GetObject("IM2.InitialImage"), System.Drawing.Image)
        Me.IM2.Location = New System.Drawing.Point(137, 83)
        Me.IM2.Name = "IM2"
        Me.IM2.Size = New System.Drawing.Size(76, 68)
        Me.IM2.TabIndex = 11
        Me.IM2.TabStop = False
        '
        'Pic_CloseHover
        '
        Me.Pic_CloseHover.Image = My.Resources.Resources.close_hover
        Me.Pic_CloseHover.Location = New System.Drawing.Point(37, 62)
        Me.Pic_CloseHover.Name = "Pic_CloseHover"
        Me.Pic_CloseHover.Size = New System.Drawing.Size(19, 16)
        Me.Pic_CloseHover.TabIndex = 3
        Me.Pic_CloseHover.TabStop = False
        '
        'Pic_Close
        '
        Me.Pic_Close.Image = My.Resources.Resources.close
        Me.Pic_Close.Location = New System.Drawing.Point(15, 62)
        Me.Pic_Close.Name = "Pic_Close"
        Me.Pic_Close.Size = New System.Drawing.Size(16, 16)
        Me.Pic_Close.TabIndex = 2
        Me.Pic_Close.TabStop = False
        '
        'Pic_Expand
        '
        Me.Pic_Expand.Location = New System.Drawing.Point(40, 23)
        Me.Pic_Expand.Name = "Pic_Expand"
        Me.Pic_Expand.Size = New System.Drawing.Size(16, 16)
        Me.Pic_Expand.TabIndex = 1
        Me.Pic_Expand.TabStop = False
        '
        'Pic_Collapse
        '
        Me.Pic_Collapse.Location = New System.Drawing.Point(15, 23)
        Me.Pic_Collapse.Name = "Pic_Collapse"
        Me.Pic_Collapse.Size = New System.Drawing.Size(16, 16)
        Me.Pic_Collapse.TabIndex = 0
        Me.Pic_Collapse.TabStop = False
        '
        'Zorder2
        '
        Me.Zorder2.AllowUserToAddRows = False
        Me.Zorder2.AllowUserToDeleteRows = False
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Zorder2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.Zorder2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Zorder2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Zorder2.DefaultCellStyle = DataGridViewCellStyle10
        Me.Zorder2.Location = New System.Drawing.Point(84, 783)
        Me.Zorder2.Name = "Zorder2"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Zorder2.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.Zorder2.RowHeadersVisible = False
        Me.Zorder2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Zorder2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Zorder2.Size = New System.Drawing.Size(182, 43)
        Me.Zorder2.TabIndex = 46
        Me.Zorder2.TabStop = False
        Me.Zorder2.Visible = False
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn3.Width = 75
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn4.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'OpenFilesContainer
        '
        Me.OpenFilesContainer.BackColor = System.Drawing.Color.Transparent
        Me.OpenFilesContainer.Controls.Add(Me.CloseDocumentButton)
        Me.OpenFilesContainer.Location = New System.Drawing.Point(235, 117)
        Me.OpenFilesContainer.Name = "OpenFilesContainer"
        Me.OpenFilesContainer.Size = New System.Drawing.Size(601, 35)
        Me.OpenFilesContainer.TabIndex = 47
        '
        'CloseDocumentButton
        '
        Me.CloseDocumentButton.Image = My.Resources.Resources.close
        Me.CloseDocumentButton.Location = New System.Drawing.Point(571, 9)
        Me.CloseDocumentButton.Name = "CloseDocumentButton"
        Me.CloseDocumentButton.Size = New System.Drawing.Size(26, 20)
        Me.CloseDocumentButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.CloseDocumentButton.TabIndex = 1
        Me.CloseDocumentButton.TabStop = False
        '
        'ToolboxPanel
        '
        Me.ToolboxPanel.Controls.Add(Me.DrawLineButton)
        Me.ToolboxPanel.Controls.Add(Me.Panel1)
        Me.ToolboxPanel.Controls.Add(Me.DocHeight)
        Me.ToolboxPanel.Controls.Add(Me.Text3dButton)
        Me.ToolboxPanel.Controls.Add(Me.ToolBoxLabel)
        Me.ToolboxPanel.Controls.Add(Me.ArtTextButton)
        Me.ToolboxPanel.Controls.Add(Me.Label3)
        Me.ToolboxPanel.Controls.Add(Me.DocWidth)
        Me.ToolboxPanel.Controls.Add(Me.PictureButton)
        Me.ToolboxPanel.Controls.Add(Me.HiddenPictures)
        Me.ToolboxPanel.Controls.Add(Me.TextButton)
        Me.ToolboxPanel.Controls.Add(Me.Label4)
        Me.ToolboxPanel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolboxPanel.Location = New System.Drawing.Point(3, 161)
        Me.ToolboxPanel.Name = "ToolboxPanel"
        Me.ToolboxPanel.Size = New System.Drawing.Size(143, 505)
        Me.ToolboxPanel.TabIndex = 49
        '
        'DrawLineButton
        '
        Me.DrawLineButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.DrawLineButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.DrawLineButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DrawLineButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.DrawLineButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DrawLineButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DrawLineButton.ForeColor = System.Drawing.Color.White
        Me.DrawLineButton.Location = New System.Drawing.Point(4, 459)
        Me.DrawLineButton.Name = "DrawLineButton"
        Me.DrawLineButton.Size = New System.Drawing.Size(135, 39)
        Me.DrawLineButton.TabIndex = 32
        Me.DrawLineButton.TabStop = False
        Me.DrawLineButton.Text = "Draw Line"
        Me.DrawLineButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(6, 611)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(130, 48)
        Me.Panel1.TabIndex = 31
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(30, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Draw Line "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DocHeight
        '
        Me.DocHeight.BackColor = System.Drawing.Color.Black
        Me.DocHeight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DocHeight.Location = New System.Drawing.Point(19, 400)
        Me.DocHeight.Name = "DocHeight"
        Me.DocHeight.Size = New System.Drawing.Size(37, 20)
        Me.DocHeight.TabIndex = 4
        Me.DocHeight.Visible = False
        '
        'Text3dButton
        '
        Me.Text3dButton.BackgroundImage = My.Resources.Resources._3dtext
        Me.Text3dButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Text3dButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Text3dButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Text3dButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.Text3dButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Text3dButton.ForeColor = System.Drawing.Color.Black
        Me.Text3dButton.Location = New System.Drawing.Point(4, 176)
        Me.Text3dButton.Name = "Text3dButton"
        Me.Text3dButton.Size = New System.Drawing.Size(135, 122)
        Me.Text3dButton.TabIndex = 30
        Me.Text3dButton.TabStop = False
        Me.Text3dButton.UseVisualStyleBackColor = True
        '
        'ToolBoxLabel
        '
        Me.ToolBoxLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolBoxLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBoxLabel.ForeColor = System.Drawing.Color.Yellow
        Me.ToolBoxLabel.Location = New System.Drawing.Point(2, 2)
        Me.ToolBoxLabel.Name = "ToolBoxLabel"
        Me.ToolBoxLabel.Size = New System.Drawing.Size(140, 20)
        Me.ToolBoxLabel.TabIndex = 29
        Me.ToolBoxLabel.Text = "Tool Box"
        Me.ToolBoxLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ArtTextButton
        '
        Me.ArtTextButton.BackgroundImage = My.Resources.Resources.coolertext
        Me.ArtTextButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ArtTextButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ArtTextButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ArtTextButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.ArtTextButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ArtTextButton.ForeColor = System.Drawing.Color.Black
        Me.ArtTextButton.Location = New System.Drawing.Point(4, 79)
        Me.ArtTextButton.Name = "ArtTextButton"
        Me.ArtTextButton.Size = New System.Drawing.Size(135, 94)
        Me.ArtTextButton.TabIndex = 17
        Me.ArtTextButton.TabStop = False
        Me.ArtTextButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(3, 404)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "H"
        Me.Label3.Visible = False
        '
        'DocWidth
        '
        Me.DocWidth.BackColor = System.Drawing.Color.Black
        Me.DocWidth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DocWidth.Location = New System.Drawing.Point(75, 400)
        Me.DocWidth.Name = "DocWidth"
        Me.DocWidth.Size = New System.Drawing.Size(37, 20)
        Me.DocWidth.TabIndex = 5
        Me.DocWidth.Visible = False
        '
        'PictureButton
        '
        Me.PictureButton.BackgroundImage = My.Resources.Resources.picture_button_back
        Me.PictureButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.PictureButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PictureButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.PictureButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PictureButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PictureButton.ForeColor = System.Drawing.Color.White
        Me.PictureButton.Location = New System.Drawing.Point(4, 302)
        Me.PictureButton.Name = "PictureButton"
        Me.PictureButton.Size = New System.Drawing.Size(135, 156)
        Me.PictureButton.TabIndex = 7
        Me.PictureButton.TabStop = False
        Me.PictureButton.UseVisualStyleBackColor = True
        '
        'TextButton
        '
        Me.TextButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.TextButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.TextButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TextButton.ForeColor = System.Drawing.Color.White
        Me.TextButton.Location = New System.Drawing.Point(4, 28)
        Me.TextButton.Name = "TextButton"
        Me.TextButton.Size = New System.Drawing.Size(135, 50)
        Me.TextButton.TabIndex = 1
        Me.TextButton.TabStop = False
        Me.TextButton.Text = "Just Text"
        Me.TextButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(56, 404)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(19, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "W"
        Me.Label4.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'Menu_RightClick
        '
        Me.Menu_RightClick.Name = "Menu_Boolean"
        Me.Menu_RightClick.Size = New System.Drawing.Size(61, 4)
        '
        'Menu_PictureMode
        '
        Me.Menu_PictureMode.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.TileToolStripMenuItem})
        Me.Menu_PictureMode.Name = "Menu_Boolean"
        Me.Menu_PictureMode.Size = New System.Drawing.Size(121, 70)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(120, 22)
        Me.ToolStripMenuItem5.Text = "Center"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(120, 22)
        Me.ToolStripMenuItem6.Text = "Stretch"
        '
        'TileToolStripMenuItem
        '
        Me.TileToolStripMenuItem.Name = "TileToolStripMenuItem"
        Me.TileToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.TileToolStripMenuItem.Text = "Tile"
        '
        'Menu_Color
        '
        Me.Menu_Color.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4})
        Me.Menu_Color.Name = "Menu_Boolean"
        Me.Menu_Color.Size = New System.Drawing.Size(164, 48)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(163, 22)
        Me.ToolStripMenuItem3.Text = "Set Transparent"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(163, 22)
        Me.ToolStripMenuItem4.Text = "Select Color"
        '
        'Fonts
        '
        Me.Fonts.BackColor = System.Drawing.Color.Black
        Me.Fonts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Fonts.FormattingEnabled = True
        Me.Fonts.Location = New System.Drawing.Point(2, 4)
        Me.Fonts.Name = "Fonts"
        Me.Fonts.Size = New System.Drawing.Size(119, 21)
        Me.Fonts.TabIndex = 0
        Me.Fonts.TabStop = False
        Me.Fonts.Text = "Arial"
        Me.ToolTip1.SetToolTip(Me.Fonts, "Change the Font of the Currently Selected Object")
        '
        'FontSize
        '
        Me.FontSize.BackColor = System.Drawing.Color.Black
        Me.FontSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FontSize.FormattingEnabled = True
        Me.FontSize.Items.AddRange(New Object() {"4", "5", "6", "7", "8", "9", "10", "11", "16", "18", "20", "22", "24", "26", "32", "48", "72"})
        Me.FontSize.Location = New System.Drawing.Point(125, 4)
        Me.FontSize.Name = "FontSize"
        Me.FontSize.Size = New System.Drawing.Size(55, 21)
        Me.FontSize.TabIndex = 1
        Me.FontSize.TabStop = False
        Me.FontSize.Text = "8"
        Me.ToolTip1.SetToolTip(Me.FontSize, "Change the Font Size of the currently selected object.")
        '
        'MakeSameSize
        '
        Me.MakeSameSize.BackColor = System.Drawing.Color.Transparent
        Me.MakeSameSize.Image = My.Resources.Resources.SameSize
        Me.MakeSameSize.Location = New System.Drawing.Point(460, 48)
        Me.MakeSameSize.Name = "MakeSameSize"
        Me.MakeSameSize.Size = New System.Drawing.Size(21, 21)
        Me.MakeSameSize.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.MakeSameSize, "Make Same Size")
        '
        'AlignBottoms
        '
        Me.AlignBottoms.BackColor = System.Drawing.Color.Transparent
        Me.AlignBottoms.Image = My.Resources.Resources.alignbottoms
        Me.AlignBottoms.Location = New System.Drawing.Point(440, 49)
        Me.AlignBottoms.Name = "AlignBottoms"
        Me.AlignBottoms.Size = New System.Drawing.Size(19, 21)
        Me.AlignBottoms.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.AlignBottoms, "Align Bottoms")
        '
        'AlignTops
        '
        Me.AlignTops.BackColor = System.Drawing.Color.Transparent
        Me.AlignTops.Image = My.Resources.Resources.aligntops
        Me.AlignTops.Location = New System.Drawing.Point(422, 49)
        Me.AlignTops.Name = "AlignTops"
        Me.AlignTops.Size = New System.Drawing.Size(17, 21)
        Me.AlignTops.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.AlignTops, "Align Tops")
        '
        'AlignRightButton
        '
        Me.AlignRightButton.BackColor = System.Drawing.Color.Transparent
        Me.AlignRightButton.Image = My.Resources.Resources.alignright
        Me.AlignRightButton.Location = New System.Drawing.Point(401, 50)
        Me.AlignRightButton.Name = "AlignRightButton"
        Me.AlignRightButton.Size = New System.Drawing.Size(17, 21)
        Me.AlignRightButton.TabIndex = 45
        Me.ToolTip1.SetToolTip(Me.AlignRightButton, "Align Rights")
        '
        'AlignLeftButton
        '
        Me.AlignLeftButton.BackColor = System.Drawing.Color.Transparent
        Me.AlignLeftButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AlignLeftButton.Image = My.Resources.Resources.alignleft
        Me.AlignLeftButton.Location = New System.Drawing.Point(386, 50)
        Me.AlignLeftButton.Name = "AlignLeftButton"
        Me.AlignLeftButton.Size = New System.Drawing.Size(17, 21)
        Me.AlignLeftButton.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.AlignLeftButton, "Align Lefts")
        '
        'CenterVertical
        '
        Me.CenterVertical.BackColor = System.Drawing.Color.Transparent
        Me.CenterVertical.Location = New System.Drawing.Point(28, 2)
        Me.CenterVertical.Name = "CenterVertical"
        Me.CenterVertical.Size = New System.Drawing.Size(19, 21)
        Me.CenterVertical.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.CenterVertical, "Center Vertically")
        '
        'CenterHorizontal
        '
        Me.CenterHorizontal.BackColor = System.Drawing.Color.Transparent
        Me.CenterHorizontal.Location = New System.Drawing.Point(3, 0)
        Me.CenterHorizontal.Name = "CenterHorizontal"
        Me.CenterHorizontal.Size = New System.Drawing.Size(19, 21)
        Me.CenterHorizontal.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.CenterHorizontal, "Center Horizontally")
        '
        'BringToFrontButton
        '
        Me.BringToFrontButton.BackColor = System.Drawing.Color.Transparent
        Me.BringToFrontButton.Location = New System.Drawing.Point(2, -1)
        Me.BringToFrontButton.Name = "BringToFrontButton"
        Me.BringToFrontButton.Size = New System.Drawing.Size(21, 20)
        Me.BringToFrontButton.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.BringToFrontButton, "Bring To Front")
        '
        'SendToBackButton
        '
        Me.SendToBackButton.BackColor = System.Drawing.Color.Transparent
        Me.SendToBackButton.Location = New System.Drawing.Point(25, -1)
        Me.SendToBackButton.Name = "SendToBackButton"
        Me.SendToBackButton.Size = New System.Drawing.Size(20, 20)
        Me.SendToBackButton.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.SendToBackButton, "Send to Back")
        '
        'RotateUp
        '
        Me.RotateUp.BackColor = System.Drawing.Color.Transparent
        Me.RotateUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RotateUp.Image = My.Resources.Resources.Up
        Me.RotateUp.Location = New System.Drawing.Point(591, 50)
        Me.RotateUp.Name = "RotateUp"
        Me.RotateUp.Size = New System.Drawing.Size(16, 19)
        Me.RotateUp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.RotateUp.TabIndex = 14
        Me.RotateUp.TabStop = False
        Me.ToolTip1.SetToolTip(Me.RotateUp, "Rotate Up")
        '
        'RotateDown
        '
        Me.RotateDown.BackgroundImage = My.Resources.Resources.Down
        Me.RotateDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RotateDown.Location = New System.Drawing.Point(573, 50)
        Me.RotateDown.Name = "RotateDown"
        Me.RotateDown.Size = New System.Drawing.Size(16, 19)
        Me.RotateDown.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.RotateDown.TabIndex = 13
        Me.RotateDown.TabStop = False
        Me.ToolTip1.SetToolTip(Me.RotateDown, "Rotate Down")
        '
        'RightJustify
        '
        Me.RightJustify.BackColor = System.Drawing.Color.Transparent
        Me.RightJustify.Location = New System.Drawing.Point(49, 3)
        Me.RightJustify.Name = "RightJustify"
        Me.RightJustify.Size = New System.Drawing.Size(21, 20)
        Me.RightJustify.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.RightJustify, "Right Justify")
        '
        'CenterJustify
        '
        Me.CenterJustify.BackColor = System.Drawing.Color.Transparent
        Me.CenterJustify.Location = New System.Drawing.Point(26, 3)
        Me.CenterJustify.Name = "CenterJustify"
        Me.CenterJustify.Size = New System.Drawing.Size(21, 20)
        Me.CenterJustify.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.CenterJustify, "Center Justify")
        '
        'LeftJustify
        '
        Me.LeftJustify.BackColor = System.Drawing.Color.Transparent
        Me.LeftJustify.Location = New System.Drawing.Point(3, 3)
        Me.LeftJustify.Name = "LeftJustify"
        Me.LeftJustify.Size = New System.Drawing.Size(21, 20)
        Me.LeftJustify.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.LeftJustify, "Left Justify")
        '
        'RevertImage
        '
        Me.RevertImage.BackColor = System.Drawing.Color.DarkGray
        Me.RevertImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RevertImage.Location = New System.Drawing.Point(611, 48)
        Me.RevertImage.Name = "RevertImage"
        Me.RevertImage.Size = New System.Drawing.Size(20, 22)
        Me.RevertImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.RevertImage.TabIndex = 12
        Me.RevertImage.TabStop = False
        Me.ToolTip1.SetToolTip(Me.RevertImage, "Revert to Original Size")
        Me.RevertImage.Visible = False
        '
        'OpenFile
        '
        Me.OpenFile.FileName = "OpenFileDialog1"
        '
        'Menu_Boolean
        '
        Me.Menu_Boolean.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrueToolStripMenuItem, Me.FalseToolStripMenuItem})
        Me.Menu_Boolean.Name = "Menu_Boolean"
        Me.Menu_Boolean.Size = New System.Drawing.Size(111, 48)
        '
        'TrueToolStripMenuItem
        '
        Me.TrueToolStripMenuItem.Name = "TrueToolStripMenuItem"
        Me.TrueToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.TrueToolStripMenuItem.Text = "True"
        '
        'FalseToolStripMenuItem
        '
        Me.FalseToolStripMenuItem.Name = "FalseToolStripMenuItem"
        Me.FalseToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.FalseToolStripMenuItem.Text = "False"
        '
        'Menu_Font
        '
        Me.Menu_Font.Name = "Menu_Boolean"
        Me.Menu_Font.Size = New System.Drawing.Size(61, 4)
        '
        'Menu_Load
        '
        Me.Menu_Load.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        Me.Menu_Load.Name = "Menu_Boolean"
        Me.Menu_Load.Size = New System.Drawing.Size(114, 48)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(113, 22)
        Me.ToolStripMenuItem1.Text = "Reset"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(113, 22)
        Me.ToolStripMenuItem2.Text = "Open"
        '
        'ObjectCaptionLabel
        '
        Me.ObjectCaptionLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ObjectCaptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ObjectCaptionLabel.ForeColor = System.Drawing.Color.Yellow
        Me.ObjectCaptionLabel.Location = New System.Drawing.Point(2, 2)
        Me.ObjectCaptionLabel.Name = "ObjectCaptionLabel"
        Me.ObjectCaptionLabel.Size = New System.Drawing.Size(635, 13)
        Me.ObjectCaptionLabel.TabIndex = 8
        Me.ObjectCaptionLabel.Text = "Command Center"
        '
        'EditorToolBar
        '
        Me.EditorToolBar.BackColor = System.Drawing.Color.Transparent
        Me.EditorToolBar.Controls.Add(Me.TextAlighnmentGroup)
        Me.EditorToolBar.Controls.Add(Me.FontBackColor)
        Me.EditorToolBar.Controls.Add(Me.TextStyleGroup)
        Me.EditorToolBar.Controls.Add(Me.FontSize)
        Me.EditorToolBar.Controls.Add(Me.Fonts)
        Me.EditorToolBar.Location = New System.Drawing.Point(4, 45)
        Me.EditorToolBar.Name = "EditorToolBar"
        Me.EditorToolBar.Size = New System.Drawing.Size(379, 30)
        Me.EditorToolBar.TabIndex = 42
        '
        'TextAlighnmentGroup
        '
        Me.TextAlighnmentGroup.BackgroundImage = My.Resources.Resources.alighnment
        Me.TextAlighnmentGroup.Controls.Add(Me.RightJustify)
        Me.TextAlighnmentGroup.Controls.Add(Me.CenterJustify)
        Me.TextAlighnmentGroup.Controls.Add(Me.LeftJustify)
        Me.TextAlighnmentGroup.Location = New System.Drawing.Point(309, 4)
        Me.TextAlighnmentGroup.Name = "TextAlighnmentGroup"
        Me.TextAlighnmentGroup.Size = New System.Drawing.Size(73, 23)
        Me.TextAlighnmentGroup.TabIndex = 5
        '
        'FontBackColor
        '
        Me.FontBackColor.BackgroundImage = My.Resources.Resources.fontbackcolor
        Me.FontBackColor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.FontBackColor.Location = New System.Drawing.Point(282, 3)
        Me.FontBackColor.Name = "FontBackColor"
        Me.FontBackColor.Size = New System.Drawing.Size(30, 25)
        Me.FontBackColor.TabIndex = 4
        Me.FontBackColor.TabStop = False
        '
        'TextStyleGroup
        '
        Me.TextStyleGroup.BackgroundImage = My.Resources.Resources.FontBar
        Me.TextStyleGroup.Controls.Add(Me.FontColor)
        Me.TextStyleGroup.Controls.Add(Me.UnderLine)
        Me.TextStyleGroup.Controls.Add(Me.Italics)
        Me.TextStyleGroup.Controls.Add(Me.Bold)
        Me.TextStyleGroup.Location = New System.Drawing.Point(182, 3)
        Me.TextStyleGroup.Name = "TextStyleGroup"
        Me.TextStyleGroup.Size = New System.Drawing.Size(103, 24)
        Me.TextStyleGroup.TabIndex = 3
        '
        'FontColor
        '
        Me.FontColor.BackColor = System.Drawing.Color.Transparent
        Me.FontColor.Location = New System.Drawing.Point(74, 0)
        Me.FontColor.Name = "FontColor"
        Me.FontColor.Size = New System.Drawing.Size(21, 24)
        Me.FontColor.TabIndex = 3
        '
        'UnderLine
        '
        Me.UnderLine.BackColor = System.Drawing.Color.Transparent
        Me.UnderLine.Location = New System.Drawing.Point(51, 0)
        Me.UnderLine.Name = "UnderLine"
        Me.UnderLine.Size = New System.Drawing.Size(17, 24)
        Me.UnderLine.TabIndex = 2
        '
        'Italics
        '
        Me.Italics.BackColor = System.Drawing.Color.Transparent
        Me.Italics.Location = New System.Drawing.Point(28, 0)
        Me.Italics.Name = "Italics"
        Me.Italics.Size = New System.Drawing.Size(17, 24)
        Me.Italics.TabIndex = 1
        '
        'Bold
        '
        Me.Bold.BackColor = System.Drawing.Color.Transparent
        Me.Bold.Location = New System.Drawing.Point(2, 0)
        Me.Bold.Name = "Bold"
        Me.Bold.Size = New System.Drawing.Size(19, 24)
        Me.Bold.TabIndex = 0
        '
        'Panel_ObjectCaptoin
        '
        Me.Panel_ObjectCaptoin.Controls.Add(Me.MakeSameSize)
        Me.Panel_ObjectCaptoin.Controls.Add(Me.AlignBottoms)
        Me.Panel_ObjectCaptoin.Controls.Add(Me.AlignTops)
        Me.Panel_ObjectCaptoin.Controls.Add(Me.AlignRightButton)
        Me.Panel_ObjectCaptoin.Controls.Add(Me.AlignLeftButton)
        Me.Panel_ObjectCaptoin.Controls.Add(Me.CenteringGroup)
        Me.Panel_ObjectCaptoin.Controls.Add(Me.DepthOrderGroup)
        Me.Panel_ObjectCaptoin.Controls.Add(Me.RotateUp)
        Me.Panel_ObjectCaptoin.Controls.Add(Me.RotateDown)
        Me.Panel_ObjectCaptoin.Controls.Add(Me.ObjectCaptionLabel)
        Me.Panel_ObjectCaptoin.Controls.Add(Me.ControlText)
        Me.Panel_ObjectCaptoin.Controls.Add(Me.EditorToolBar)
        Me.Panel_ObjectCaptoin.Controls.Add(Me.Panel2)
        Me.Panel_ObjectCaptoin.Controls.Add(Me.RevertImage)
        Me.Panel_ObjectCaptoin.Location = New System.Drawing.Point(28, 2)
        Me.Panel_ObjectCaptoin.Name = "Panel_ObjectCaptoin"
        Me.Panel_ObjectCaptoin.Size = New System.Drawing.Size(638, 111)
        Me.Panel_ObjectCaptoin.TabIndex = 51
        '
        'CenteringGroup
        '
        Me.CenteringGroup.BackgroundImage = My.Resources.Resources.centering
        Me.CenteringGroup.Controls.Add(Me.CenterVertical)
        Me.CenteringGroup.Controls.Add(Me.CenterHorizontal)
        Me.CenteringGroup.Location = New System.Drawing.Point(526, 48)
        Me.CenteringGroup.Name = "CenteringGroup"
        Me.CenteringGroup.Size = New System.Drawing.Size(48, 23)
        Me.CenteringGroup.TabIndex = 1
        '
        'DepthOrderGroup
        '
        Me.DepthOrderGroup.BackgroundImage = My.Resources.Resources.layoutorder
        Me.DepthOrderGroup.Controls.Add(Me.BringToFrontButton)
        Me.DepthOrderGroup.Controls.Add(Me.SendToBackButton)
        Me.DepthOrderGroup.Location = New System.Drawing.Point(482, 49)
        Me.DepthOrderGroup.Name = "DepthOrderGroup"
        Me.DepthOrderGroup.Size = New System.Drawing.Size(48, 20)
        Me.DepthOrderGroup.TabIndex = 0
        '
        'PollTimer
        '
        Me.PollTimer.Interval = 1
        '
        'ColorPaletPanel
        '
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox18)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox13)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox14)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox15)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox16)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox17)
        Me.ColorPaletPanel.Controls.Add(Me.SelectedColor)
        Me.ColorPaletPanel.Controls.Add(Me.ExtenedColorPalete)
        Me.ColorPaletPanel.Controls.Add(Me.SetTransparentLink)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox10)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox11)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox12)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox8)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox9)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox6)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox7)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox3)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox5)
        Me.ColorPaletPanel.Controls.Add(Me.PictureBox1)
        Me.ColorPaletPanel.Controls.Add(Me.ColorPaleteLabel)
        Me.ColorPaletPanel.Controls.Add(Me.Color1)
        Me.ColorPaletPanel.Controls.Add(Me.MoreColorsLink)
        Me.ColorPaletPanel.Location = New System.Drawing.Point(701, 1)
        Me.ColorPaletPanel.Name = "ColorPaletPanel"
        Me.ColorPaletPanel.Size = New System.Drawing.Size(259, 113)
        Me.ColorPaletPanel.TabIndex = 54
        '
        'PictureBox18
        '
        Me.PictureBox18.BackColor = System.Drawing.Color.Black
        Me.PictureBox18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox18.Location = New System.Drawing.Point(161, 16)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(15, 10)
        Me.PictureBox18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox18.TabIndex = 33
        Me.PictureBox18.TabStop = False
        '
        'PictureBox13
        '
        Me.PictureBox13.BackColor = System.Drawing.Color.Chocolate
        Me.PictureBox13.Location = New System.Drawing.Point(132, 16)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox13.TabIndex = 32
        Me.PictureBox13.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.BackColor = System.Drawing.Color.SandyBrown
        Me.PictureBox14.Location = New System.Drawing.Point(150, 16)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox14.TabIndex = 31
        Me.PictureBox14.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.BackColor = System.Drawing.Color.Peru
        Me.PictureBox15.Location = New System.Drawing.Point(141, 16)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox15.TabIndex = 30
        Me.PictureBox15.TabStop = False
        '
        'PictureBox16
        '
        Me.PictureBox16.BackColor = System.Drawing.Color.Sienna
        Me.PictureBox16.Location = New System.Drawing.Point(122, 16)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox16.TabIndex = 29
        Me.PictureBox16.TabStop = False
        '
        'PictureBox17
        '
        Me.PictureBox17.BackColor = System.Drawing.Color.SaddleBrown
        Me.PictureBox17.Location = New System.Drawing.Point(112, 16)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox17.TabIndex = 28
        Me.PictureBox17.TabStop = False
        '
        'SelectedColor
        '
        Me.SelectedColor.BackColor = System.Drawing.Color.Blue
        Me.SelectedColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SelectedColor.Location = New System.Drawing.Point(3, 94)
        Me.SelectedColor.Name = "SelectedColor"
        Me.SelectedColor.Size = New System.Drawing.Size(46, 16)
        Me.SelectedColor.TabIndex = 27
        Me.SelectedColor.TabStop = False
        '
        'ExtenedColorPalete
        '
        Me.ExtenedColorPalete.Location = New System.Drawing.Point(2, 26)
        Me.ExtenedColorPalete.Name = "ExtenedColorPalete"
        Me.ExtenedColorPalete.Size = New System.Drawing.Size(252, 68)
        Me.ExtenedColorPalete.TabIndex = 26
        '
        'SetTransparentLink
        '
        Me.SetTransparentLink.AutoSize = True
        Me.SetTransparentLink.LinkColor = System.Drawing.Color.Yellow
        Me.SetTransparentLink.Location = New System.Drawing.Point(165, 94)
        Me.SetTransparentLink.Name = "SetTransparentLink"
        Me.SetTransparentLink.Size = New System.Drawing.Size(83, 13)
        Me.SetTransparentLink.TabIndex = 25
        Me.SetTransparentLink.TabStop = True
        Me.SetTransparentLink.Text = "Set Transparent"
        '
        'PictureBox10
        '
        Me.PictureBox10.BackColor = System.Drawing.Color.White
        Me.PictureBox10.Location = New System.Drawing.Point(102, 16)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox10.TabIndex = 24
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.BackColor = System.Drawing.Color.Pink
        Me.PictureBox11.Location = New System.Drawing.Point(92, 16)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox11.TabIndex = 23
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.BackColor = System.Drawing.Color.Purple
        Me.PictureBox12.Location = New System.Drawing.Point(82, 16)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox12.TabIndex = 22
        Me.PictureBox12.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.BackColor = System.Drawing.Color.Blue
        Me.PictureBox8.Location = New System.Drawing.Point(72, 16)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox8.TabIndex = 21
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.BackColor = System.Drawing.Color.Cyan
        Me.PictureBox9.Location = New System.Drawing.Point(62, 16)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox9.TabIndex = 20
        Me.PictureBox9.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Green
        Me.PictureBox6.Location = New System.Drawing.Point(52, 16)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 19
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.Lime
        Me.PictureBox7.Location = New System.Drawing.Point(42, 16)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 18
        Me.PictureBox7.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Yellow
        Me.PictureBox3.Location = New System.Drawing.Point(32, 16)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 17
        Me.PictureBox3.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PictureBox5.Location = New System.Drawing.Point(22, 16)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 16
        Me.PictureBox5.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Red
        Me.PictureBox1.Location = New System.Drawing.Point(12, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(10, 10)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'ColorPaleteLabel
        '
        Me.ColorPaleteLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ColorPaleteLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColorPaleteLabel.ForeColor = System.Drawing.Color.Yellow
        Me.ColorPaleteLabel.Location = New System.Drawing.Point(2, 1)
        Me.ColorPaleteLabel.Name = "ColorPaleteLabel"
        Me.ColorPaleteLabel.Size = New System.Drawing.Size(259, 14)
        Me.ColorPaleteLabel.TabIndex = 8
        Me.ColorPaleteLabel.Text = "Color Palete"
        '
        'Color1
        '
        Me.Color1.BackColor = System.Drawing.Color.Silver
        Me.Color1.Location = New System.Drawing.Point(2, 16)
        Me.Color1.Name = "Color1"
        Me.Color1.Size = New System.Drawing.Size(10, 10)
        Me.Color1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Color1.TabIndex = 8
        Me.Color1.TabStop = False
        '
        'MoreColorsLink
        '
        Me.MoreColorsLink.AutoSize = True
        Me.MoreColorsLink.LinkColor = System.Drawing.Color.Yellow
        Me.MoreColorsLink.Location = New System.Drawing.Point(130, 94)
        Me.MoreColorsLink.Name = "MoreColorsLink"
        Me.MoreColorsLink.Size = New System.Drawing.Size(31, 13)
        Me.MoreColorsLink.TabIndex = 34
        Me.MoreColorsLink.TabStop = True
        Me.MoreColorsLink.Text = "More"
        '
        'GridTimer
        '
        Me.GridTimer.Interval = 1500
        '
        'HorzMarker2
        '
        Me.HorzMarker2.BackColor = System.Drawing.Color.Green
        Me.HorzMarker2.Location = New System.Drawing.Point(31, 691)
        Me.HorzMarker2.Name = "HorzMarker2"
        Me.HorzMarker2.Size = New System.Drawing.Size(1, 77)
        Me.HorzMarker2.TabIndex = 56
        Me.HorzMarker2.TabStop = False
        '
        'VertMaker2
        '
        Me.VertMaker2.BackColor = System.Drawing.Color.Green
        Me.VertMaker2.Location = New System.Drawing.Point(65, 748)
        Me.VertMaker2.Name = "VertMaker2"
        Me.VertMaker2.Size = New System.Drawing.Size(77, 1)
        Me.VertMaker2.TabIndex = 55
        Me.VertMaker2.TabStop = False
        '
        'HorzMarker
        '
        Me.HorzMarker.BackColor = System.Drawing.Color.Green
        Me.HorzMarker.Location = New System.Drawing.Point(41, 688)
        Me.HorzMarker.Name = "HorzMarker"
        Me.HorzMarker.Size = New System.Drawing.Size(1, 77)
        Me.HorzMarker.TabIndex = 52
        Me.HorzMarker.TabStop = False
        '
        'VertMaker
        '
        Me.VertMaker.BackColor = System.Drawing.Color.Green
        Me.VertMaker.Location = New System.Drawing.Point(68, 766)
        Me.VertMaker.Name = "VertMaker"
        Me.VertMaker.Size = New System.Drawing.Size(77, 1)
        Me.VertMaker.TabIndex = 31
        Me.VertMaker.TabStop = False
        '
        'DocumentListPicture
        '
        Me.DocumentListPicture.Image = My.Resources.Resources.DocumentList1
        Me.DocumentListPicture.Location = New System.Drawing.Point(157, 109)
        Me.DocumentListPicture.Name = "DocumentListPicture"
        Me.DocumentListPicture.Size = New System.Drawing.Size(78, 33)
        Me.DocumentListPicture.TabIndex = 53
        Me.DocumentListPicture.TabStop = False
        '
        'Editor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(1006, 851)
        Me.Controls.Add(Me.HorzMarker2)
        Me.Controls.Add(Me.VertMaker2)
        Me.Controls.Add(Me.ObjectPanel)
        Me.Controls.Add(Me.HorzMarker)
        Me.Controls.Add(Me.VertMaker)
        Me.Controls.Add(Me.Zorder1)
        Me.Controls.Add(Me.ToolboxPanel)
        Me.Controls.Add(Me.Zorder2)
        Me.Controls.Add(Me.OpenFilesContainer)
        Me.Controls.Add(Me.Panel_ObjectCaptoin)
        Me.Controls.Add(Me.DocumentListPicture)
        Me.Controls.Add(Me.ColorPaletPanel)
        Me.Controls.Add(Me.EditorPanel)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.White
        Me.KeyPreview = True
        Me.Name = "Editor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Page Wunder V. 1.2.3"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ObjectPanel.ResumeLayout(False)
        CType(Me.SmushRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExpandLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PropertyList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EditorPanel.ResumeLayout(False)
        CType(Me.VertRuler, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HorzRuler, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DocumentContainer.ResumeLayout(False)
        CType(Me.DSL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Zorder1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.UndoMovesGroup.ResumeLayout(False)
        CType(Me.SaveImageof, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewDocument, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Command_Print, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Command_Save, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Command_Open, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColorSchemePicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HiddenPictures.ResumeLayout(False)
        CType(Me.im3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IM1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IM2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_CloseHover, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Close, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Expand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Collapse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Zorder2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OpenFilesContainer.ResumeLayout(False)
        CType(Me.CloseDocumentButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolboxPanel.ResumeLayout(False)
        Me.ToolboxPanel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Menu_PictureMode.ResumeLayout(False)
        Me.Menu_Color.ResumeLayout(False)
        CType(Me.RotateUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RotateDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RevertImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Menu_Boolean.ResumeLayout(False)
        Me.Menu_Load.ResumeLayout(False)
        Me.EditorToolBar.ResumeLayout(False)
        Me.TextAlighnmentGroup.ResumeLayout(False)
        CType(Me.FontBackColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TextStyleGroup.ResumeLayout(False)
        Me.Panel_ObjectCaptoin.ResumeLayout(False)
        Me.Panel_ObjectCaptoin.PerformLayout()
        Me.CenteringGroup.ResumeLayout(False)
        Me.DepthOrderGroup.ResumeLayout(False)
        Me.ColorPaletPanel.ResumeLayout(False)
        Me.ColorPaletPanel.PerformLayout()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectedColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Color1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HorzMarker2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VertMaker2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HorzMarker, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VertMaker, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentListPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
