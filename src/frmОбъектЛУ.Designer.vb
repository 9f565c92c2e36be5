<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmОбъектЛУ
  Inherits System.Windows.Forms.Form

  'Форма переопределяет dispose для очистки списка компонентов.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Является обязательной для конструктора форм Windows Forms
  Private components As System.ComponentModel.IContainer

  'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
  'Для ее изменения используйте конструктор форм Windows Form.  
  'Не изменяйте ее в редакторе исходного кода.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmОбъектЛУ))
    Me.TableLayoutPanel_0_Главная = New System.Windows.Forms.TableLayoutPanel()
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.lblCaption = New System.Windows.Forms.Label()
    Me.btnClose = New System.Windows.Forms.Button()
    Me.cmb_Лесничество = New System.Windows.Forms.ComboBox()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.btn_Save = New System.Windows.Forms.Button()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.txt_LesUc = New System.Windows.Forms.TextBox()
    Me.datepicker_2 = New System.Windows.Forms.DateTimePicker()
    Me.datepicker_1 = New System.Windows.Forms.DateTimePicker()
    Me.TableLayoutPanel_0_Главная.SuspendLayout()
    Me.TableLayoutPanel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'TableLayoutPanel_0_Главная
    '
    Me.TableLayoutPanel_0_Главная.ColumnCount = 5
    Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
    Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 307.0!))
    Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
    Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 99.0!))
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.TableLayoutPanel1, 0, 0)
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.cmb_Лесничество, 3, 2)
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.Label4, 1, 2)
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.btn_Save, 4, 10)
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.Label2, 1, 10)
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.Label3, 1, 8)
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.Label5, 1, 6)
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.txt_LesUc, 3, 6)
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.datepicker_2, 3, 10)
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.datepicker_1, 3, 8)
    Me.TableLayoutPanel_0_Главная.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel_0_Главная.Location = New System.Drawing.Point(0, 0)
    Me.TableLayoutPanel_0_Главная.Name = "TableLayoutPanel_0_Главная"
    Me.TableLayoutPanel_0_Главная.RowCount = 12
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 7.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
    Me.TableLayoutPanel_0_Главная.Size = New System.Drawing.Size(615, 331)
    Me.TableLayoutPanel_0_Главная.TabIndex = 3
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Gray
    Me.TableLayoutPanel1.ColumnCount = 3
    Me.TableLayoutPanel_0_Главная.SetColumnSpan(Me.TableLayoutPanel1, 5)
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.lblCaption, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 2, 0)
    Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
    Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 1
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(615, 45)
    Me.TableLayoutPanel1.TabIndex = 5
    '
    'lblCaption
    '
    Me.lblCaption.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblCaption.AutoSize = True
    Me.lblCaption.BackColor = System.Drawing.Color.Gray
    Me.TableLayoutPanel1.SetColumnSpan(Me.lblCaption, 2)
    Me.lblCaption.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.lblCaption.ForeColor = System.Drawing.SystemColors.ControlLightLight
    Me.lblCaption.Location = New System.Drawing.Point(7, 0)
    Me.lblCaption.Margin = New System.Windows.Forms.Padding(7, 0, 0, 0)
    Me.lblCaption.Name = "lblCaption"
    Me.lblCaption.Size = New System.Drawing.Size(513, 45)
    Me.lblCaption.TabIndex = 4
    Me.lblCaption.Text = "Объект лесоустройства"
    Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'btnClose
    '
    Me.btnClose.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnClose.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold)
    Me.btnClose.ForeColor = System.Drawing.Color.Black
    Me.btnClose.Location = New System.Drawing.Point(525, 5)
    Me.btnClose.Margin = New System.Windows.Forms.Padding(5)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(85, 35)
    Me.btnClose.TabIndex = 3
    Me.btnClose.Text = "Закрыть"
    Me.btnClose.UseVisualStyleBackColor = True
    '
    'cmb_Лесничество
    '
    Me.cmb_Лесничество.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmb_Лесничество.FormattingEnabled = True
    Me.cmb_Лесничество.Location = New System.Drawing.Point(341, 69)
    Me.cmb_Лесничество.Name = "cmb_Лесничество"
    Me.cmb_Лесничество.Size = New System.Drawing.Size(172, 21)
    Me.cmb_Лесничество.TabIndex = 9
    '
    'Label4
    '
    Me.Label4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label4.AutoSize = True
    Me.Label4.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.Label4.Location = New System.Drawing.Point(26, 60)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(301, 40)
    Me.Label4.TabIndex = 10
    Me.Label4.Text = "Лесничество"
    Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'btn_Save
    '
    Me.btn_Save.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btn_Save.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold)
    Me.btn_Save.ForeColor = System.Drawing.Color.Maroon
    Me.btn_Save.Location = New System.Drawing.Point(521, 270)
    Me.btn_Save.Margin = New System.Windows.Forms.Padding(5)
    Me.btn_Save.Name = "btn_Save"
    Me.btn_Save.Size = New System.Drawing.Size(89, 35)
    Me.btn_Save.TabIndex = 3
    Me.btn_Save.Text = "Сохранить"
    Me.btn_Save.UseVisualStyleBackColor = True
    '
    'Label2
    '
    Me.Label2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label2.AutoSize = True
    Me.Label2.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.Label2.Location = New System.Drawing.Point(26, 265)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(301, 45)
    Me.Label2.TabIndex = 0
    Me.Label2.Text = "Дата введения в действие лесоустроительной документации"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label3
    '
    Me.Label3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label3.AutoSize = True
    Me.Label3.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.Label3.Location = New System.Drawing.Point(26, 211)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(301, 46)
    Me.Label3.TabIndex = 6
    Me.Label3.Text = "Год проведения последнего лесоустройства (таксации лесов)"
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label5
    '
    Me.Label5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label5.AutoSize = True
    Me.Label5.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.Label5.Location = New System.Drawing.Point(26, 135)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(301, 68)
    Me.Label5.TabIndex = 13
    Me.Label5.Text = "Участковое лесничество/ лесной учаcток"
    Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'txt_LesUc
    '
    Me.txt_LesUc.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txt_LesUc.Font = New System.Drawing.Font("Trebuchet MS", 9.75!)
    Me.txt_LesUc.Location = New System.Drawing.Point(341, 143)
    Me.txt_LesUc.Multiline = True
    Me.txt_LesUc.Name = "txt_LesUc"
    Me.txt_LesUc.Size = New System.Drawing.Size(172, 51)
    Me.txt_LesUc.TabIndex = 14
    '
    'datepicker_2
    '
    Me.datepicker_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.datepicker_2.CalendarFont = New System.Drawing.Font("Trebuchet MS", 9.75!)
    Me.datepicker_2.Font = New System.Drawing.Font("Trebuchet MS", 9.75!)
    Me.datepicker_2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.datepicker_2.Location = New System.Drawing.Point(341, 276)
    Me.datepicker_2.MaxDate = New Date(2030, 12, 31, 0, 0, 0, 0)
    Me.datepicker_2.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
    Me.datepicker_2.Name = "datepicker_2"
    Me.datepicker_2.Size = New System.Drawing.Size(172, 23)
    Me.datepicker_2.TabIndex = 17
    '
    'datepicker_1
    '
    Me.datepicker_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.datepicker_1.CalendarFont = New System.Drawing.Font("Trebuchet MS", 9.75!)
    Me.datepicker_1.CustomFormat = "yyyy"
    Me.datepicker_1.Font = New System.Drawing.Font("Trebuchet MS", 9.75!)
    Me.datepicker_1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.datepicker_1.Location = New System.Drawing.Point(341, 222)
    Me.datepicker_1.MaxDate = New Date(2030, 12, 31, 0, 0, 0, 0)
    Me.datepicker_1.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
    Me.datepicker_1.Name = "datepicker_1"
    Me.datepicker_1.ShowUpDown = True
    Me.datepicker_1.Size = New System.Drawing.Size(172, 23)
    Me.datepicker_1.TabIndex = 18
    '
    'frmОбъектЛУ
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(615, 331)
    Me.Controls.Add(Me.TableLayoutPanel_0_Главная)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "frmОбъектЛУ"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "frmОбъектЛУ"
    Me.TableLayoutPanel_0_Главная.ResumeLayout(False)
    Me.TableLayoutPanel_0_Главная.PerformLayout()
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.TableLayoutPanel1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents TableLayoutPanel_0_Главная As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents lblCaption As System.Windows.Forms.Label
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents btn_Save As System.Windows.Forms.Button
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents cmb_Лесничество As System.Windows.Forms.ComboBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents txt_LesUc As System.Windows.Forms.TextBox
  Friend WithEvents datepicker_2 As System.Windows.Forms.DateTimePicker
  Friend WithEvents datepicker_1 As System.Windows.Forms.DateTimePicker
End Class
