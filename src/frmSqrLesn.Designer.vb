<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSqrLesn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSqrLesn))
        Me.TableLayoutPanel_0_Главная = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtbox_Sqr_2 = New System.Windows.Forms.TextBox()
        Me.btn_Save = New System.Windows.Forms.Button()
        Me.txtbox_Sqr_1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtbox_Sqr = New System.Windows.Forms.TextBox()
        Me.cmb_Лесничество = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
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
        Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.Label2, 1, 8)
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.txtbox_Sqr_2, 3, 8)
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.btn_Save, 4, 8)
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.txtbox_Sqr_1, 3, 6)
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.Label3, 1, 6)
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.Label1, 1, 4)
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.txtbox_Sqr, 3, 4)
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.cmb_Лесничество, 3, 2)
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.Label4, 1, 2)
        Me.TableLayoutPanel_0_Главная.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_0_Главная.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_0_Главная.Name = "TableLayoutPanel_0_Главная"
        Me.TableLayoutPanel_0_Главная.RowCount = 10
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 7.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel_0_Главная.Size = New System.Drawing.Size(600, 279)
        Me.TableLayoutPanel_0_Главная.TabIndex = 2
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Gray
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel_0_Главная.SetColumnSpan(Me.TableLayoutPanel1, 5)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblCaption, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(600, 45)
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
        Me.lblCaption.Size = New System.Drawing.Size(499, 45)
        Me.lblCaption.TabIndex = 4
        Me.lblCaption.Text = "18 ГЛР: Редактирование площади"
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Location = New System.Drawing.Point(511, 5)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(84, 35)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Закрыть"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 211)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(301, 46)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Площадь лесничества, в отношении которой лесоустройство не проводилось , га"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtbox_Sqr_2
        '
        Me.txtbox_Sqr_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_Sqr_2.Font = New System.Drawing.Font("Trebuchet MS", 9.75!)
        Me.txtbox_Sqr_2.Location = New System.Drawing.Point(341, 222)
        Me.txtbox_Sqr_2.Name = "txtbox_Sqr_2"
        Me.txtbox_Sqr_2.Size = New System.Drawing.Size(162, 23)
        Me.txtbox_Sqr_2.TabIndex = 8
        Me.txtbox_Sqr_2.Text = "0"
        '
        'btn_Save
        '
        Me.btn_Save.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Save.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Save.ForeColor = System.Drawing.Color.Maroon
        Me.btn_Save.Location = New System.Drawing.Point(511, 216)
        Me.btn_Save.Margin = New System.Windows.Forms.Padding(5)
        Me.btn_Save.Name = "btn_Save"
        Me.btn_Save.Size = New System.Drawing.Size(84, 36)
        Me.btn_Save.TabIndex = 3
        Me.btn_Save.Text = "Сохранить"
        Me.btn_Save.UseVisualStyleBackColor = True
        '
        'txtbox_Sqr_1
        '
        Me.txtbox_Sqr_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_Sqr_1.Font = New System.Drawing.Font("Trebuchet MS", 9.75!)
        Me.txtbox_Sqr_1.Location = New System.Drawing.Point(341, 169)
        Me.txtbox_Sqr_1.Name = "txtbox_Sqr_1"
        Me.txtbox_Sqr_1.Size = New System.Drawing.Size(162, 23)
        Me.txtbox_Sqr_1.TabIndex = 7
        Me.txtbox_Sqr_1.Text = "0"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(26, 159)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(301, 44)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Площадь лесничества, в отношении которой проводилось лесоустройство, га"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 107)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(301, 44)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Площадь лесничества, га"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtbox_Sqr
        '
        Me.txtbox_Sqr.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_Sqr.Enabled = False
        Me.txtbox_Sqr.Font = New System.Drawing.Font("Trebuchet MS", 9.75!)
        Me.txtbox_Sqr.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtbox_Sqr.Location = New System.Drawing.Point(341, 117)
        Me.txtbox_Sqr.Name = "txtbox_Sqr"
        Me.txtbox_Sqr.Size = New System.Drawing.Size(162, 23)
        Me.txtbox_Sqr.TabIndex = 1
        '
        'cmb_Лесничество
        '
        Me.cmb_Лесничество.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb_Лесничество.FormattingEnabled = True
        Me.cmb_Лесничество.Location = New System.Drawing.Point(341, 69)
        Me.cmb_Лесничество.Name = "cmb_Лесничество"
        Me.cmb_Лесничество.Size = New System.Drawing.Size(162, 21)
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
        'frmSqrLesn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 279)
        Me.Controls.Add(Me.TableLayoutPanel_0_Главная)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSqrLesn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSqrLesn"
        Me.TableLayoutPanel_0_Главная.ResumeLayout(False)
        Me.TableLayoutPanel_0_Главная.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel_0_Главная As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtbox_Sqr As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn_Save As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtbox_Sqr_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_Sqr_2 As System.Windows.Forms.TextBox
    Friend WithEvents cmb_Лесничество As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
