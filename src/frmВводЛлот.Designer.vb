Partial Class frmВводЛлот
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmВводЛлот))
        Me.TableLayoutPanel_0_Главная = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_0 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel_0 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtbox_ДатаАукциона = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtbox_НомерАукциона = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtbox_Z = New System.Windows.Forms.TextBox()
        Me.lbl_Лесничество = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel_2_ИнфоОСтроках = New System.Windows.Forms.Panel()
        Me.checkbox_Empty = New System.Windows.Forms.CheckBox()
        Me.bdNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.cmbox_ВидПользования = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.lbl_Explation = New System.Windows.Forms.ToolStripLabel()
        Me.dtGrid = New System.Windows.Forms.DataGridView()
        Me.txtbox_NumLot = New System.Windows.Forms.TextBox()
        Me.cmbox_Лесничество = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtbox_Price11 = New System.Windows.Forms.TextBox()
        Me.txtbox_Price12 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtbox_Price21 = New System.Windows.Forms.TextBox()
        Me.txtbox_Price23 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtbox_Price13 = New System.Windows.Forms.TextBox()
        Me.txtbox_Price22 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbox_Ed = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbox_WinnerMode = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtbox_Sqrl = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbox_Org = New System.Windows.Forms.ComboBox()
        Me.Chbx_replay = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtbox_Price01 = New System.Windows.Forms.TextBox()
        Me.txtbox_Price02 = New System.Windows.Forms.TextBox()
        Me.txtbox_Price03 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Close = New System.Windows.Forms.Button()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.lbl_Аукцион = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_0_Главная.SuspendLayout()
        Me.Panel_0.SuspendLayout()
        Me.TableLayoutPanel_0.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel_2_ИнфоОСтроках.SuspendLayout()
        CType(Me.bdNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.bdNavigator.SuspendLayout()
        CType(Me.dtGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel_0_Главная
        '
        Me.TableLayoutPanel_0_Главная.ColumnCount = 4
        Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.Panel_0, 1, 2)
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.Panel1, 1, 3)
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel_0_Главная.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_0_Главная.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_0_Главная.Name = "TableLayoutPanel_0_Главная"
        Me.TableLayoutPanel_0_Главная.RowCount = 5
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 11.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 9.0!))
        Me.TableLayoutPanel_0_Главная.Size = New System.Drawing.Size(1204, 706)
        Me.TableLayoutPanel_0_Главная.TabIndex = 1
        '
        'Panel_0
        '
        Me.Panel_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel_0_Главная.SetColumnSpan(Me.Panel_0, 2)
        Me.Panel_0.Controls.Add(Me.TableLayoutPanel_0)
        Me.Panel_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_0.Location = New System.Drawing.Point(26, 71)
        Me.Panel_0.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.Panel_0.Name = "Panel_0"
        Me.Panel_0.Size = New System.Drawing.Size(1150, 1)
        Me.Panel_0.TabIndex = 0
        '
        'TableLayoutPanel_0
        '
        Me.TableLayoutPanel_0.ColumnCount = 6
        Me.TableLayoutPanel_0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TableLayoutPanel_0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel_0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 106.0!))
        Me.TableLayoutPanel_0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel_0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel_0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel_0.Controls.Add(Me.Label12, 2, 0)
        Me.TableLayoutPanel_0.Controls.Add(Me.txtbox_ДатаАукциона, 3, 0)
        Me.TableLayoutPanel_0.Controls.Add(Me.Label3, 4, 0)
        Me.TableLayoutPanel_0.Controls.Add(Me.txtbox_НомерАукциона, 5, 0)
        Me.TableLayoutPanel_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_0.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_0.Name = "TableLayoutPanel_0"
        Me.TableLayoutPanel_0.RowCount = 1
        Me.TableLayoutPanel_0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.TableLayoutPanel_0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.TableLayoutPanel_0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.TableLayoutPanel_0.Size = New System.Drawing.Size(1148, 0)
        Me.TableLayoutPanel_0.TabIndex = 0
        Me.TableLayoutPanel_0.Visible = False
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(416, 3)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 41)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Дата аукциона"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtbox_ДатаАукциона
        '
        Me.txtbox_ДатаАукциона.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtbox_ДатаАукциона.Enabled = False
        Me.txtbox_ДатаАукциона.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtbox_ДатаАукциона.Location = New System.Drawing.Point(497, 12)
        Me.txtbox_ДатаАукциона.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.txtbox_ДатаАукциона.Name = "txtbox_ДатаАукциона"
        Me.txtbox_ДатаАукциона.ReadOnly = True
        Me.txtbox_ДатаАукциона.Size = New System.Drawing.Size(136, 23)
        Me.txtbox_ДатаАукциона.TabIndex = 6
        Me.txtbox_ДатаАукциона.TabStop = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(762, 3)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 41)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Номер аукциона"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtbox_НомерАукциона
        '
        Me.txtbox_НомерАукциона.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtbox_НомерАукциона.Enabled = False
        Me.txtbox_НомерАукциона.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtbox_НомерАукциона.Location = New System.Drawing.Point(885, 12)
        Me.txtbox_НомерАукциона.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.txtbox_НомерАукциона.Name = "txtbox_НомерАукциона"
        Me.txtbox_НомерАукциона.ReadOnly = True
        Me.txtbox_НомерАукциона.Size = New System.Drawing.Size(139, 23)
        Me.txtbox_НомерАукциона.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel_0_Главная.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(26, 74)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1150, 620)
        Me.Panel1.TabIndex = 4
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 138.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.48837!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 7.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 71.51163!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 161.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_Z, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Лесничество, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel_2_ИнфоОСтроках, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.dtGrid, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_NumLot, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbox_Лесничество, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbox_WinnerMode, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_Sqrl, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSave, 5, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbox_Org, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Chbx_replay, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_Price01, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_Price02, 5, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtbox_Price03, 5, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 11.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1148, 618)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'txtbox_Z
        '
        Me.txtbox_Z.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtbox_Z.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.txtbox_Z.Location = New System.Drawing.Point(181, 78)
        Me.txtbox_Z.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.txtbox_Z.Name = "txtbox_Z"
        Me.txtbox_Z.Size = New System.Drawing.Size(126, 22)
        Me.txtbox_Z.TabIndex = 4
        Me.txtbox_Z.Tag = "0"
        '
        'lbl_Лесничество
        '
        Me.lbl_Лесничество.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Лесничество.AutoSize = True
        Me.lbl_Лесничество.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_Лесничество.ForeColor = System.Drawing.Color.Black
        Me.lbl_Лесничество.Location = New System.Drawing.Point(78, 3)
        Me.lbl_Лесничество.Margin = New System.Windows.Forms.Padding(3)
        Me.lbl_Лесничество.Name = "lbl_Лесничество"
        Me.lbl_Лесничество.Size = New System.Drawing.Size(94, 29)
        Me.lbl_Лесничество.TabIndex = 5
        Me.lbl_Лесничество.Text = "Лесничество"
        Me.lbl_Лесничество.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(90, 38)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 33)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Номер лота"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel_2_ИнфоОСтроках
        '
        Me.Panel_2_ИнфоОСтроках.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel_2_ИнфоОСтроках, 6)
        Me.Panel_2_ИнфоОСтроках.Controls.Add(Me.checkbox_Empty)
        Me.Panel_2_ИнфоОСтроках.Controls.Add(Me.bdNavigator)
        Me.Panel_2_ИнфоОСтроках.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_2_ИнфоОСтроках.Location = New System.Drawing.Point(3, 220)
        Me.Panel_2_ИнфоОСтроках.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Panel_2_ИнфоОСтроках.Name = "Panel_2_ИнфоОСтроках"
        Me.Panel_2_ИнфоОСтроках.Size = New System.Drawing.Size(1142, 32)
        Me.Panel_2_ИнфоОСтроках.TabIndex = 9
        '
        'checkbox_Empty
        '
        Me.checkbox_Empty.AutoSize = True
        Me.checkbox_Empty.Location = New System.Drawing.Point(468, 10)
        Me.checkbox_Empty.Name = "checkbox_Empty"
        Me.checkbox_Empty.Size = New System.Drawing.Size(209, 17)
        Me.checkbox_Empty.TabIndex = 10
        Me.checkbox_Empty.Text = "Показать только строки с данными"
        Me.checkbox_Empty.UseVisualStyleBackColor = True
        '
        'bdNavigator
        '
        Me.bdNavigator.AddNewItem = Nothing
        Me.bdNavigator.CountItem = Nothing
        Me.bdNavigator.DeleteItem = Nothing
        Me.bdNavigator.Dock = System.Windows.Forms.DockStyle.None
        Me.bdNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.cmbox_ВидПользования, Me.ToolStripSeparator1, Me.BindingNavigatorMoveNextItem, Me.lbl_Explation})
        Me.bdNavigator.Location = New System.Drawing.Point(6, 2)
        Me.bdNavigator.MoveFirstItem = Nothing
        Me.bdNavigator.MoveLastItem = Nothing
        Me.bdNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.bdNavigator.MovePreviousItem = Nothing
        Me.bdNavigator.Name = "bdNavigator"
        Me.bdNavigator.PositionItem = Nothing
        Me.bdNavigator.Size = New System.Drawing.Size(503, 25)
        Me.bdNavigator.TabIndex = 9
        Me.bdNavigator.Text = "BindingNavigator1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(129, 22)
        Me.ToolStripLabel1.Text = "Вид использования"
        '
        'cmbox_ВидПользования
        '
        Me.cmbox_ВидПользования.AutoSize = False
        Me.cmbox_ВидПользования.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_ВидПользования.Name = "cmbox_ВидПользования"
        Me.cmbox_ВидПользования.Size = New System.Drawing.Size(300, 23)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveNextItem.Text = "Переместить вперед"
        '
        'lbl_Explation
        '
        Me.lbl_Explation.ActiveLinkColor = System.Drawing.Color.Brown
        Me.lbl_Explation.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_Explation.ForeColor = System.Drawing.Color.DarkBlue
        Me.lbl_Explation.Name = "lbl_Explation"
        Me.lbl_Explation.Size = New System.Drawing.Size(0, 22)
        Me.lbl_Explation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtGrid
        '
        Me.dtGrid.AllowUserToAddRows = False
        Me.dtGrid.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dtGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
        Me.dtGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.dtGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.Desktop
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dtGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel1.SetColumnSpan(Me.dtGrid, 6)
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtGrid.DefaultCellStyle = DataGridViewCellStyle3
        Me.dtGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtGrid.EnableHeadersVisualStyles = False
        Me.dtGrid.Location = New System.Drawing.Point(3, 252)
        Me.dtGrid.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.dtGrid.MultiSelect = False
        Me.dtGrid.Name = "dtGrid"
        Me.dtGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.PowderBlue
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.Desktop
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dtGrid.RowHeadersWidth = 22
        Me.dtGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.Bisque
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dtGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtGrid.Size = New System.Drawing.Size(1142, 363)
        Me.dtGrid.TabIndex = 6
        '
        'txtbox_NumLot
        '
        Me.txtbox_NumLot.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtbox_NumLot, 2)
        Me.txtbox_NumLot.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.txtbox_NumLot.Location = New System.Drawing.Point(181, 43)
        Me.txtbox_NumLot.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.txtbox_NumLot.Name = "txtbox_NumLot"
        Me.txtbox_NumLot.Size = New System.Drawing.Size(316, 22)
        Me.txtbox_NumLot.TabIndex = 0
        Me.txtbox_NumLot.Tag = "0"
        '
        'cmbox_Лесничество
        '
        Me.cmbox_Лесничество.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbox_Лесничество.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbox_Лесничество.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbox_Лесничество, 2)
        Me.cmbox_Лесничество.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_Лесничество.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.cmbox_Лесничество.FormattingEnabled = True
        Me.cmbox_Лесничество.Items.AddRange(New Object() {"За единицу измерения", "Всего по лоту"})
        Me.cmbox_Лесничество.Location = New System.Drawing.Point(181, 6)
        Me.cmbox_Лесничество.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.cmbox_Лесничество.Name = "cmbox_Лесничество"
        Me.cmbox_Лесничество.Size = New System.Drawing.Size(316, 22)
        Me.cmbox_Лесничество.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label13, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label15, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtbox_Price11, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtbox_Price12, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtbox_Price21, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtbox_Price23, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtbox_Price13, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtbox_Price22, 2, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(513, 77)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel1.SetRowSpan(Me.TableLayoutPanel2, 4)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(470, 126)
        Me.TableLayoutPanel2.TabIndex = 10
        '
        'Label13
        '
        Me.Label13.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.DimGray
        Me.Label13.Location = New System.Drawing.Point(78, 0)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(130, 66)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Цена пр-та аукциона, исч. по ставкам платы, руб."
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label14.ForeColor = System.Drawing.Color.DimGray
        Me.Label14.Location = New System.Drawing.Point(208, 0)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(130, 66)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Цена предмета аукциона, руб."
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label15.ForeColor = System.Drawing.Color.DimGray
        Me.Label15.Location = New System.Drawing.Point(338, 0)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(132, 66)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Цена по итогам аукциона, руб."
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtbox_Price11
        '
        Me.txtbox_Price11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_Price11.Enabled = False
        Me.txtbox_Price11.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.txtbox_Price11.Location = New System.Drawing.Point(84, 70)
        Me.txtbox_Price11.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.txtbox_Price11.Name = "txtbox_Price11"
        Me.txtbox_Price11.Size = New System.Drawing.Size(118, 22)
        Me.txtbox_Price11.TabIndex = 6
        Me.txtbox_Price11.Tag = "0"
        '
        'txtbox_Price12
        '
        Me.txtbox_Price12.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_Price12.Enabled = False
        Me.txtbox_Price12.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.txtbox_Price12.Location = New System.Drawing.Point(214, 70)
        Me.txtbox_Price12.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.txtbox_Price12.Name = "txtbox_Price12"
        Me.txtbox_Price12.Size = New System.Drawing.Size(118, 22)
        Me.txtbox_Price12.TabIndex = 4
        Me.txtbox_Price12.Tag = "0"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.DimGray
        Me.Label7.Location = New System.Drawing.Point(0, 96)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 30)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "За лот"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtbox_Price21
        '
        Me.txtbox_Price21.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_Price21.Enabled = False
        Me.txtbox_Price21.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.txtbox_Price21.Location = New System.Drawing.Point(84, 100)
        Me.txtbox_Price21.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.txtbox_Price21.Name = "txtbox_Price21"
        Me.txtbox_Price21.Size = New System.Drawing.Size(118, 22)
        Me.txtbox_Price21.TabIndex = 6
        Me.txtbox_Price21.Tag = "0"
        '
        'txtbox_Price23
        '
        Me.txtbox_Price23.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_Price23.Enabled = False
        Me.txtbox_Price23.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.txtbox_Price23.Location = New System.Drawing.Point(344, 100)
        Me.txtbox_Price23.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.txtbox_Price23.Name = "txtbox_Price23"
        Me.txtbox_Price23.Size = New System.Drawing.Size(120, 22)
        Me.txtbox_Price23.TabIndex = 5
        Me.txtbox_Price23.Tag = "0"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.DimGray
        Me.Label6.Location = New System.Drawing.Point(0, 66)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 30)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "За га"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtbox_Price13
        '
        Me.txtbox_Price13.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_Price13.Enabled = False
        Me.txtbox_Price13.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.txtbox_Price13.Location = New System.Drawing.Point(344, 70)
        Me.txtbox_Price13.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.txtbox_Price13.Name = "txtbox_Price13"
        Me.txtbox_Price13.Size = New System.Drawing.Size(120, 22)
        Me.txtbox_Price13.TabIndex = 5
        Me.txtbox_Price13.Tag = "0"
        '
        'txtbox_Price22
        '
        Me.txtbox_Price22.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_Price22.Enabled = False
        Me.txtbox_Price22.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.txtbox_Price22.Location = New System.Drawing.Point(214, 100)
        Me.txtbox_Price22.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.txtbox_Price22.Name = "txtbox_Price22"
        Me.txtbox_Price22.Size = New System.Drawing.Size(118, 22)
        Me.txtbox_Price22.TabIndex = 4
        Me.txtbox_Price22.Tag = "0"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 315.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.cmbox_Ed, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(513, 38)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(470, 33)
        Me.TableLayoutPanel3.TabIndex = 11
        '
        'cmbox_Ed
        '
        Me.cmbox_Ed.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbox_Ed.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbox_Ed.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbox_Ed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_Ed.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.cmbox_Ed.FormattingEnabled = True
        Me.cmbox_Ed.Items.AddRange(New Object() {"За лот", "За единицу измерения"})
        Me.cmbox_Ed.Location = New System.Drawing.Point(161, 11)
        Me.cmbox_Ed.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.cmbox_Ed.Name = "cmbox_Ed"
        Me.cmbox_Ed.Size = New System.Drawing.Size(303, 22)
        Me.cmbox_Ed.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(0, 8)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(155, 25)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Ввод цены"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbox_WinnerMode
        '
        Me.cmbox_WinnerMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbox_WinnerMode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbox_WinnerMode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbox_WinnerMode, 2)
        Me.cmbox_WinnerMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_WinnerMode.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.cmbox_WinnerMode.FormattingEnabled = True
        Me.cmbox_WinnerMode.Location = New System.Drawing.Point(181, 110)
        Me.cmbox_WinnerMode.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.cmbox_WinnerMode.Name = "cmbox_WinnerMode"
        Me.cmbox_WinnerMode.Size = New System.Drawing.Size(316, 22)
        Me.cmbox_WinnerMode.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(84, 173)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 30)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Площадь, га"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtbox_Sqrl
        '
        Me.txtbox_Sqrl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtbox_Sqrl, 2)
        Me.txtbox_Sqrl.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.txtbox_Sqrl.Location = New System.Drawing.Point(181, 177)
        Me.txtbox_Sqrl.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.txtbox_Sqrl.Name = "txtbox_Sqrl"
        Me.txtbox_Sqrl.Size = New System.Drawing.Size(316, 22)
        Me.txtbox_Sqrl.TabIndex = 3
        Me.txtbox_Sqrl.Tag = "0"
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(25, 141)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(147, 26)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Победитель/участник"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSave.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnSave.ForeColor = System.Drawing.Color.Brown
        Me.btnSave.Location = New System.Drawing.Point(1010, 173)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(3, 3, 8, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(108, 30)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "Сохранить"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(4, 105)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(168, 33)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Особенности заключения"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbox_Org
        '
        Me.cmbox_Org.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbox_Org.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbox_Org.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbox_Org, 2)
        Me.cmbox_Org.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.cmbox_Org.FormattingEnabled = True
        Me.cmbox_Org.Location = New System.Drawing.Point(181, 143)
        Me.cmbox_Org.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.cmbox_Org.Name = "cmbox_Org"
        Me.cmbox_Org.Size = New System.Drawing.Size(316, 22)
        Me.cmbox_Org.TabIndex = 2
        '
        'Chbx_replay
        '
        Me.Chbx_replay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Chbx_replay.AutoSize = True
        Me.Chbx_replay.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Chbx_replay.Location = New System.Drawing.Point(340, 77)
        Me.Chbx_replay.Name = "Chbx_replay"
        Me.Chbx_replay.Size = New System.Drawing.Size(160, 25)
        Me.Chbx_replay.TabIndex = 13
        Me.Chbx_replay.Text = "Выставлен повторно"
        Me.Chbx_replay.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(47, 74)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(125, 31)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Кол-во заявителей"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtbox_Price01
        '
        Me.txtbox_Price01.Location = New System.Drawing.Point(989, 77)
        Me.txtbox_Price01.Name = "txtbox_Price01"
        Me.txtbox_Price01.Size = New System.Drawing.Size(147, 20)
        Me.txtbox_Price01.TabIndex = 14
        '
        'txtbox_Price02
        '
        Me.txtbox_Price02.Location = New System.Drawing.Point(989, 108)
        Me.txtbox_Price02.Name = "txtbox_Price02"
        Me.txtbox_Price02.Size = New System.Drawing.Size(147, 20)
        Me.txtbox_Price02.TabIndex = 15
        '
        'txtbox_Price03
        '
        Me.txtbox_Price03.Location = New System.Drawing.Point(989, 141)
        Me.txtbox_Price03.Name = "txtbox_Price03"
        Me.txtbox_Price03.Size = New System.Drawing.Size(147, 20)
        Me.txtbox_Price03.TabIndex = 16
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.Gray
        Me.TableLayoutPanel4.ColumnCount = 5
        Me.TableLayoutPanel_0_Главная.SetColumnSpan(Me.TableLayoutPanel4, 4)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 122.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 119.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.btn_Close, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblCaption, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lbl_Аукцион, 1, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1204, 60)
        Me.TableLayoutPanel4.TabIndex = 5
        '
        'btn_Close
        '
        Me.btn_Close.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btn_Close.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btn_Close.ForeColor = System.Drawing.Color.Black
        Me.btn_Close.Location = New System.Drawing.Point(1061, 15)
        Me.btn_Close.Name = "btn_Close"
        Me.TableLayoutPanel4.SetRowSpan(Me.btn_Close, 2)
        Me.btn_Close.Size = New System.Drawing.Size(108, 30)
        Me.btn_Close.TabIndex = 4
        Me.btn_Close.TabStop = False
        Me.btn_Close.Text = "Закрыть"
        Me.btn_Close.UseVisualStyleBackColor = True
        '
        'lblCaption
        '
        Me.lblCaption.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCaption.AutoSize = True
        Me.lblCaption.BackColor = System.Drawing.Color.Gray
        Me.TableLayoutPanel4.SetColumnSpan(Me.lblCaption, 3)
        Me.lblCaption.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblCaption.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblCaption.Location = New System.Drawing.Point(7, 0)
        Me.lblCaption.Margin = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Padding = New System.Windows.Forms.Padding(119, 0, 0, 0)
        Me.lblCaption.Size = New System.Drawing.Size(1051, 30)
        Me.lblCaption.TabIndex = 5
        Me.lblCaption.Text = "13 ОИП: Редактирование лота"
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Аукцион
        '
        Me.lbl_Аукцион.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Аукцион.AutoSize = True
        Me.lbl_Аукцион.BackColor = System.Drawing.Color.Gray
        Me.TableLayoutPanel4.SetColumnSpan(Me.lbl_Аукцион, 2)
        Me.lbl_Аукцион.Font = New System.Drawing.Font("Tahoma", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_Аукцион.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lbl_Аукцион.Location = New System.Drawing.Point(129, 30)
        Me.lbl_Аукцион.Margin = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.lbl_Аукцион.Name = "lbl_Аукцион"
        Me.lbl_Аукцион.Size = New System.Drawing.Size(929, 30)
        Me.lbl_Аукцион.TabIndex = 5
        Me.lbl_Аукцион.Text = "Аукцион: 12 (18.09.2018)"
        Me.lbl_Аукцион.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmВводЛлот
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1204, 706)
        Me.Controls.Add(Me.TableLayoutPanel_0_Главная)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmВводЛлот"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "13 ОИП"
        Me.TableLayoutPanel_0_Главная.ResumeLayout(False)
        Me.Panel_0.ResumeLayout(False)
        Me.TableLayoutPanel_0.ResumeLayout(False)
        Me.TableLayoutPanel_0.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel_2_ИнфоОСтроках.ResumeLayout(False)
        Me.Panel_2_ИнфоОСтроках.PerformLayout()
        CType(Me.bdNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bdNavigator.ResumeLayout(False)
        Me.bdNavigator.PerformLayout()
        CType(Me.dtGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
