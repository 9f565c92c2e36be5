<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmИмпорт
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmИмпорт))
        Me.tbltPanel_Base = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_NamePath = New System.Windows.Forms.Label()
        Me.txtbox_NamePath = New System.Windows.Forms.TextBox()
        Me.lbl_Files = New System.Windows.Forms.Label()
        Me.lstbox_Files = New System.Windows.Forms.ListBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Выход = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.btn_Импорт = New System.Windows.Forms.Button()
        Me.tbltPanel_Base.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbltPanel_Base
        '
        Me.tbltPanel_Base.ColumnCount = 4
        Me.tbltPanel_Base.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.tbltPanel_Base.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.84175!))
        Me.tbltPanel_Base.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.15825!))
        Me.tbltPanel_Base.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.tbltPanel_Base.Controls.Add(Me.lbl_NamePath, 1, 1)
        Me.tbltPanel_Base.Controls.Add(Me.txtbox_NamePath, 1, 2)
        Me.tbltPanel_Base.Controls.Add(Me.lbl_Files, 1, 3)
        Me.tbltPanel_Base.Controls.Add(Me.lstbox_Files, 1, 4)
        Me.tbltPanel_Base.Controls.Add(Me.ProgressBar1, 1, 5)
        Me.tbltPanel_Base.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.tbltPanel_Base.Controls.Add(Me.ProgressBar2, 1, 6)
        Me.tbltPanel_Base.Controls.Add(Me.btn_Импорт, 2, 8)
        Me.tbltPanel_Base.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbltPanel_Base.Location = New System.Drawing.Point(0, 0)
        Me.tbltPanel_Base.Name = "tbltPanel_Base"
        Me.tbltPanel_Base.RowCount = 10
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tbltPanel_Base.Size = New System.Drawing.Size(643, 557)
        Me.tbltPanel_Base.TabIndex = 0
        '
        'lbl_NamePath
        '
        Me.lbl_NamePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_NamePath.AutoSize = True
        Me.tbltPanel_Base.SetColumnSpan(Me.lbl_NamePath, 2)
        Me.lbl_NamePath.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_NamePath.Location = New System.Drawing.Point(26, 56)
        Me.lbl_NamePath.Name = "lbl_NamePath"
        Me.lbl_NamePath.Size = New System.Drawing.Size(575, 16)
        Me.lbl_NamePath.TabIndex = 0
        Me.lbl_NamePath.Text = "Папка импорта:"
        '
        'txtbox_NamePath
        '
        Me.tbltPanel_Base.SetColumnSpan(Me.txtbox_NamePath, 2)
        Me.txtbox_NamePath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtbox_NamePath.Location = New System.Drawing.Point(26, 75)
        Me.txtbox_NamePath.Name = "txtbox_NamePath"
        Me.txtbox_NamePath.ReadOnly = True
        Me.txtbox_NamePath.Size = New System.Drawing.Size(575, 22)
        Me.txtbox_NamePath.TabIndex = 1
        '
        'lbl_Files
        '
        Me.lbl_Files.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Files.AutoSize = True
        Me.tbltPanel_Base.SetColumnSpan(Me.lbl_Files, 2)
        Me.lbl_Files.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_Files.Location = New System.Drawing.Point(26, 120)
        Me.lbl_Files.Name = "lbl_Files"
        Me.lbl_Files.Size = New System.Drawing.Size(575, 16)
        Me.lbl_Files.TabIndex = 0
        Me.lbl_Files.Text = "Файлы, которые будут импортированы:"
        '
        'lstbox_Files
        '
        Me.tbltPanel_Base.SetColumnSpan(Me.lstbox_Files, 2)
        Me.lstbox_Files.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstbox_Files.FormattingEnabled = True
        Me.lstbox_Files.ItemHeight = 14
        Me.lstbox_Files.Location = New System.Drawing.Point(26, 139)
        Me.lstbox_Files.Name = "lstbox_Files"
        Me.lstbox_Files.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstbox_Files.Size = New System.Drawing.Size(575, 277)
        Me.lstbox_Files.TabIndex = 2
        '
        'ProgressBar1
        '
        Me.tbltPanel_Base.SetColumnSpan(Me.ProgressBar1, 2)
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBar1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ProgressBar1.Location = New System.Drawing.Point(26, 422)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(575, 26)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 3
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Gray
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.tbltPanel_Base.SetColumnSpan(Me.TableLayoutPanel1, 4)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btn_Выход, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(643, 40)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'btn_Выход
        '
        Me.btn_Выход.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btn_Выход.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Выход.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.btn_Выход.Location = New System.Drawing.Point(506, 11)
        Me.btn_Выход.Name = "btn_Выход"
        Me.btn_Выход.Size = New System.Drawing.Size(108, 26)
        Me.btn_Выход.TabIndex = 5
        Me.btn_Выход.Text = "Закрыть"
        Me.btn_Выход.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Gray
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.Label6.Location = New System.Drawing.Point(23, 0)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(477, 40)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "        Импорт данных"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar2
        '
        Me.tbltPanel_Base.SetColumnSpan(Me.ProgressBar2, 2)
        Me.ProgressBar2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBar2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ProgressBar2.Location = New System.Drawing.Point(26, 454)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(575, 26)
        Me.ProgressBar2.Step = 1
        Me.ProgressBar2.TabIndex = 3
        '
        'btn_Импорт
        '
        Me.btn_Импорт.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btn_Импорт.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_Импорт.ForeColor = System.Drawing.Color.Maroon
        Me.btn_Импорт.Location = New System.Drawing.Point(493, 496)
        Me.btn_Импорт.Name = "btn_Импорт"
        Me.btn_Импорт.Size = New System.Drawing.Size(108, 26)
        Me.btn_Импорт.TabIndex = 5
        Me.btn_Импорт.Text = "Импорт"
        Me.btn_Импорт.UseVisualStyleBackColor = True
        '
        'frmИмпорт
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.ClientSize = New System.Drawing.Size(643, 557)
        Me.Controls.Add(Me.tbltPanel_Base)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmИмпорт"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "АРМ 6 ОИП - Импорт данных"
        Me.tbltPanel_Base.ResumeLayout(False)
        Me.tbltPanel_Base.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbltPanel_Base As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbl_NamePath As System.Windows.Forms.Label
    Friend WithEvents txtbox_NamePath As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Files As System.Windows.Forms.Label
    Friend WithEvents lstbox_Files As System.Windows.Forms.ListBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btn_Импорт As System.Windows.Forms.Button
    Friend WithEvents btn_Выход As System.Windows.Forms.Button
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
