<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmЛоты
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
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.dtGrid = New System.Windows.Forms.DataGridView()
        Me.panel_Кнопки = New System.Windows.Forms.FlowLayoutPanel()
        Me.btn_Добавить = New System.Windows.Forms.Button()
        Me.btn_Изменить = New System.Windows.Forms.Button()
        Me.btn_Закрыть = New System.Windows.Forms.Button()
        CType(Me.dtGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel_Кнопки.SuspendLayout()
        Me.SuspendLayout()
        Me.lblCaption.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(800, 28)
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.dtGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtGrid.AllowUserToAddRows = False
        Me.dtGrid.AllowUserToDeleteRows = False
        Me.dtGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dtGrid.MultiSelect = False
        Me.dtGrid.Name = "dtGrid"
        Me.dtGrid.ReadOnly = True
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
        Me.panel_Кнопки.Controls.Add(Me.btn_Закрыть)
        Me.btn_Закрыть.Name = "btn_Закрыть"
        Me.btn_Закрыть.Size = New System.Drawing.Size(120, 28)
        Me.btn_Закрыть.Text = "Закрыть"
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.dtGrid)
        Me.Controls.Add(Me.panel_Кнопки)
        Me.Controls.Add(Me.lblCaption)
        Me.Name = "frmЛоты"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.dtGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel_Кнопки.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents dtGrid As System.Windows.Forms.DataGridView
    Friend WithEvents panel_Кнопки As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btn_Добавить As System.Windows.Forms.Button
    Friend WithEvents btn_Изменить As System.Windows.Forms.Button
    Friend WithEvents btn_Закрыть As System.Windows.Forms.Button
End Class
