<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmАукционы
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.toolStrip_Фильтр = New System.Windows.Forms.ToolStrip()
        Me.lbl_Лесничество = New System.Windows.Forms.ToolStripLabel()
        Me.cmbox_Лесничество = New System.Windows.Forms.ToolStripComboBox()
        Me.dtGrid = New System.Windows.Forms.DataGridView()
        Me.panel_Кнопки = New System.Windows.Forms.FlowLayoutPanel()
        Me.btn_Добавить = New System.Windows.Forms.Button()
        Me.btn_Изменить = New System.Windows.Forms.Button()
        Me.btn_Лоты = New System.Windows.Forms.Button()
        Me.btn_Объединить = New System.Windows.Forms.Button()
        Me.btn_Закрыть = New System.Windows.Forms.Button()
        CType(Me.dtGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.toolStrip_Фильтр.SuspendLayout()
        Me.panel_Кнопки.SuspendLayout()
        Me.SuspendLayout()
        Me.toolStrip_Фильтр.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbl_Лесничество, Me.cmbox_Лесничество})
        Me.toolStrip_Фильтр.Name = "toolStrip_Фильтр"
        Me.lbl_Лесничество.Name = "lbl_Лесничество"
        Me.lbl_Лесничество.Text = "Лесничество:"
        Me.cmbox_Лесничество.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_Лесничество.Name = "cmbox_Лесничество"
        Me.cmbox_Лесничество.Size = New System.Drawing.Size(300, 23)
        Me.dtGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtGrid.AllowUserToAddRows = False
        Me.dtGrid.AllowUserToDeleteRows = False
        Me.dtGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dtGrid.MultiSelect = False
        Me.dtGrid.Name = "dtGrid"
        Me.dtGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.panel_Кнопки.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panel_Кнопки.Name = "panel_Кнопки"
        Me.panel_Кнопки.Size = New System.Drawing.Size(800, 36)
        Me.panel_Кнопки.Controls.Add(Me.btn_Добавить)
        Me.btn_Добавить.Name = "btn_Добавить"
        Me.btn_Добавить.Size = New System.Drawing.Size(120, 28)
        Me.btn_Добавить.Text = "Добавить"
        Me.panel_Кнопки.Controls.Add(Me.btn_Изменить)
        Me.btn_Изменить.Name = "btn_Изменить"
        Me.btn_Изменить.Size = New System.Drawing.Size(120, 28)
        Me.btn_Изменить.Text = "Изменить"
        Me.panel_Кнопки.Controls.Add(Me.btn_Лоты)
        Me.btn_Лоты.Name = "btn_Лоты"
        Me.btn_Лоты.Size = New System.Drawing.Size(120, 28)
        Me.btn_Лоты.Text = "Лоты"
        Me.panel_Кнопки.Controls.Add(Me.btn_Объединить)
        Me.btn_Объединить.Name = "btn_Объединить"
        Me.btn_Объединить.Size = New System.Drawing.Size(200, 28)
        Me.btn_Объединить.Text = "Объединить отмеченные"
        Me.panel_Кнопки.Controls.Add(Me.btn_Закрыть)
        Me.btn_Закрыть.Name = "btn_Закрыть"
        Me.btn_Закрыть.Size = New System.Drawing.Size(120, 28)
        Me.btn_Закрыть.Text = "Закрыть"
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.dtGrid)
        Me.Controls.Add(Me.panel_Кнопки)
        Me.Controls.Add(Me.toolStrip_Фильтр)
        Me.Name = "frmАукционы"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.dtGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.toolStrip_Фильтр.ResumeLayout(False)
        Me.panel_Кнопки.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents toolStrip_Фильтр As System.Windows.Forms.ToolStrip
    Friend WithEvents lbl_Лесничество As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmbox_Лесничество As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents dtGrid As System.Windows.Forms.DataGridView
    Friend WithEvents panel_Кнопки As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btn_Добавить As System.Windows.Forms.Button
    Friend WithEvents btn_Изменить As System.Windows.Forms.Button
    Friend WithEvents btn_Лоты As System.Windows.Forms.Button
    Friend WithEvents btn_Объединить As System.Windows.Forms.Button
    Friend WithEvents btn_Закрыть As System.Windows.Forms.Button
End Class
