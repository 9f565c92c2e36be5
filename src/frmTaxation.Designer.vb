<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaxation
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
        Me.panel_Кнопки = New System.Windows.Forms.FlowLayoutPanel()
        Me.btn_Добавить = New System.Windows.Forms.Button()
        Me.btn_Изменить = New System.Windows.Forms.Button()
        Me.btn_Площадь = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.dgv_Объекты = New System.Windows.Forms.DataGridView()
        Me.panel_Кнопки.SuspendLayout()
        CType(Me.dgv_Объекты, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panel_Кнопки
        '
        Me.panel_Кнопки.Controls.Add(Me.btn_Добавить)
        Me.panel_Кнопки.Controls.Add(Me.btn_Изменить)
        Me.panel_Кнопки.Controls.Add(Me.btn_Площадь)
        Me.panel_Кнопки.Controls.Add(Me.btnClose)
        Me.panel_Кнопки.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel_Кнопки.Name = "panel_Кнопки"
        Me.panel_Кнопки.Size = New System.Drawing.Size(760, 45)
        Me.panel_Кнопки.TabIndex = 0
        '
        'btn_Добавить
        '
        Me.btn_Добавить.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Добавить.Margin = New System.Windows.Forms.Padding(5)
        Me.btn_Добавить.Name = "btn_Добавить"
        Me.btn_Добавить.Size = New System.Drawing.Size(160, 35)
        Me.btn_Добавить.TabIndex = 0
        Me.btn_Добавить.Text = "Добавить объект"
        '
        'btn_Изменить
        '
        Me.btn_Изменить.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Изменить.Margin = New System.Windows.Forms.Padding(5)
        Me.btn_Изменить.Name = "btn_Изменить"
        Me.btn_Изменить.Size = New System.Drawing.Size(160, 35)
        Me.btn_Изменить.TabIndex = 1
        Me.btn_Изменить.Text = "Изменить объект"
        '
        'btn_Площадь
        '
        Me.btn_Площадь.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Площадь.Margin = New System.Windows.Forms.Padding(5)
        Me.btn_Площадь.Name = "btn_Площадь"
        Me.btn_Площадь.Size = New System.Drawing.Size(160, 35)
        Me.btn_Площадь.TabIndex = 2
        Me.btn_Площадь.Text = "Площади объекта"
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(85, 35)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Закрыть"
        '
        'dgv_Объекты
        '
        Me.dgv_Объекты.AllowUserToAddRows = False
        Me.dgv_Объекты.AllowUserToDeleteRows = False
        Me.dgv_Объекты.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv_Объекты.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_Объекты.MultiSelect = False
        Me.dgv_Объекты.Name = "dgv_Объекты"
        Me.dgv_Объекты.ReadOnly = True
        Me.dgv_Объекты.RowHeadersVisible = False
        Me.dgv_Объекты.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_Объекты.TabIndex = 1
        '
        'frmTaxation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 420)
        Me.Controls.Add(Me.dgv_Объекты)
        Me.Controls.Add(Me.panel_Кнопки)
        Me.Name = "frmTaxation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmTaxation"
        Me.panel_Кнопки.ResumeLayout(False)
        CType(Me.dgv_Объекты, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panel_Кнопки As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btn_Добавить As System.Windows.Forms.Button
    Friend WithEvents btn_Изменить As System.Windows.Forms.Button
    Friend WithEvents btn_Площадь As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dgv_Объекты As System.Windows.Forms.DataGridView
End Class
