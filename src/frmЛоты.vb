Imports System.Data.OleDb

Public Class frmЛоты
    '  ПРЕДНАЗНАЧЕНИЕ - список лотов выбранного аукциона: ввод и изменение лота (frmВводЛлот)
    ' ********************************************************************************

    Public aukNum As String = "", aukDate As String = "", aukLes As String = ""

    ''' <summary>
    ''' aukNum, aukDate and aukLes must be set before Show, because loading uses them.
    ''' </summary>
    Private Sub frmЛоты_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = appProject & Version & " - Лоты"
        ' Only the first 10 characters of aukDate are shown.
        lblCaption.Text = String.Format("Лоты аукциона № {0} от {1}", aukNum, Mid(aukDate, 1, 10))
        m_ВзятьДанные()
    End Sub

    Public Sub m_ВзятьДанные()
        Try
            Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
                cn.Open()
                ' Lots of one auction, joined with the forestry dictionary. Lots with no
                ' dictionary match still appear, with an empty name.
                Dim cmd As New OleDbCommand("SELECT Lt.КодЛесничества, L.НаименованиеЛесничества, Lt.Лот_Номер, Lt.Договор_Организация, Lt.Площадь_га, Lt.ЕдЦены, " &
                    "Lt.Цена_нач_ставка_ед, Lt.Цена_начальная_ед, Lt.Цена_аукциона_ед, Lt.Цена_нач_ставка_лот, Lt.Цена_начальная_лот, Lt.Цена_аукциона_лот, " &
                    "Lt.КодОсобенностей, Lt.КолЗаявителей, Lt.Повторно FROM Лоты AS Lt LEFT JOIN Словарь_Лесничеств AS L " &
                    "ON (Lt.КодСубъектаРФ = L.КодСубъектаРФ AND Lt.КодЛесничества = L.КодЛесничества) " &
                    "WHERE Lt.Год=? AND Lt.КодСубъектаРФ=? AND Lt.КодЛесничестваАук=? AND Lt.Аукцион_Дата=? AND Lt.Аукцион_Номер=? ORDER BY Lt.Лот_Номер, Lt.КодЛесничества", cn)
                ' OLE DB binds ? parameters by position. The array order therefore has to follow
                ' the WHERE clause: Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата,
                ' Аукцион_Номер. CDate throws if aukDate is not a date.
                For Each v As Object In New Object() {codeYear, codeSub, aukLes, CDate(aukDate), aukNum}
                    cmd.Parameters.AddWithValue("@p", v)
                Next
                Dim dt As New DataTable
                dt.Load(cmd.ExecuteReader())
                ' Each call loads a new DataTable and replaces the grid source, so calling it
                ' again reloads the list.
                dtGrid.DataSource = dt
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
        End Try
    End Sub

    ''' <summary>
    ''' Only codeLesLot and lotNum take part in the match. If no row matches, the current cell stays
    ''' where it was.
    ''' </summary>
    Public Sub m_НайтиИндекс(ByVal codeLesLot As String, ByVal aukNum As String, ByVal aukDate As String, ByVal aukLes As String, ByVal lotNum As String, ByVal org As String)
        For Each r As DataGridViewRow In dtGrid.Rows
            If r.Cells("КодЛесничества").Value.ToString = codeLesLot AndAlso r.Cells("Лот_Номер").Value.ToString = lotNum Then
                dtGrid.CurrentCell = r.Cells("Лот_Номер")
                Exit Sub
            End If
        Next
    End Sub

    Private Sub btn_Добавить_Click(sender As Object, e As EventArgs) Handles btn_Добавить.Click, btn_Изменить.Click
        Dim r As DataGridViewRow = dtGrid.CurrentRow
        ' Adding needs no selected row. Editing does.
        If sender Is btn_Изменить AndAlso r Is Nothing Then Exit Sub
        ' The lookup table is loaded into the shared ds only once, on first use.
        If Not ds.Tables.Contains("Сп_Особенности") Then
            Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
                cn.Open()
                Using da As New OleDbDataAdapter("SELECT КодОсобенностей, НаименованиеОсобенностей FROM Сп_Особенности ORDER BY КодОсобенностей", cn)
                    da.Fill(ds, "Сп_Особенности")
                End Using
            End Using
        End If
        Dim frm As New frmВводЛлот
        frm.parent_ = Me
        ' mode_ is "new" for Добавить and "edit" for Изменить.
        frm.mode_ = IIf(sender Is btn_Добавить, "new", "edit")
        frm.aukNum = aukNum : frm.aukDate = aukDate : frm.aukLes = aukLes
        If frm.mode_ = "edit" Then
            ' Цены за единицу (Price0x) и по лоту (Price2x) - из лота; Price1x - цена лота на 1 га
            Dim d = Function(col As String) IIf(IsDBNull(r.Cells(col).Value), 0D, r.Cells(col).Value)
            frm.cdLes_ = r.Cells("КодЛесничества").Value.ToString
            frm.nameLes_ = r.Cells("НаименованиеЛесничества").Value.ToString
            frm.lotNum = r.Cells("Лот_Номер").Value.ToString
            frm.lotOrg = r.Cells("Договор_Организация").Value.ToString
            frm.Ed_ = r.Cells("ЕдЦены").Value.ToString
            frm.Sqrl_ = d("Площадь_га")
            frm.Price01_ = d("Цена_нач_ставка_ед") : frm.Price02_ = d("Цена_начальная_ед") : frm.Price03_ = d("Цена_аукциона_ед")
            frm.Price21_ = d("Цена_нач_ставка_лот") : frm.Price22_ = d("Цена_начальная_лот") : frm.Price23_ = d("Цена_аукциона_лот")
            If frm.Sqrl_ > 0 Then
                ' Per-ha prices are the lot price divided by the area. For example, 12000 / 4.8
                ' gives 2500. With an area of 0 they are not set here.
                frm.Price11_ = Math.Round(frm.Price21_ / frm.Sqrl_, 2)
                frm.Price12_ = Math.Round(frm.Price22_ / frm.Sqrl_, 2)
                frm.Price13_ = Math.Round(frm.Price23_ / frm.Sqrl_, 2)
            End If
        End If
        ' This list is hidden, not closed. The entry form keeps a reference to it in parent_.
        Me.Hide()
        frm.Show()
    End Sub

    Private Sub btn_Закрыть_Click(sender As Object, e As EventArgs) Handles btn_Закрыть.Click
        Me.Close()
    End Sub
End Class
