' Records a new status entry for a reconciliation group, or deletes one. Eski loads the group for
' a reference number and fills the id box and the fields GuidNo, CarKod and MutId. Saving inserts
' a status row into TEDURUM using those values. Deleting removes the row identified by MutId. Eski
' should run first: otherwise the reference and account code are empty, and MutId stays 0, so
' delete does nothing.
Imports System.Data.SqlClient
Imports ObredexCommon


Public Class frmMutabakatOnay
    Private GuidNo As String = ""
    Private CarKod As String = ""
    ''' <summary>
    ''' Id of the status row joined by Eski's query. It stays 0 when no matching status exists, and
    ''' 0 turns delete off.
    ''' </summary>
    Private MutId As Integer = 0
    Private Bekle As Boolean = False
    ''' <summary>
    ''' Each handler shares this one connection. It closes the connection if it is open and then
    ''' reopens it, so only one command runs on it at a time.
    ''' </summary>
    Dim Baglan As New SqlConnection(MutabakatBaglanti.BulutConnectionString)
    Public Msg As New Obredex.Editors.Messages(Islemler.ApplicationName)
    Public Sub New()
        ' Bu çağrı tasarımcı için gereklidir.
        InitializeComponent()

        ' InitializeComponent() çağrısından sonra başlatmalarınızı ekleyin.
        ' The saved @Durum value is the ID column of the MutabakatStates enum rows.
        txtdurum.Properties.DataSource = New Obredex.Convert().EnumToDatatable(GetType(Obredex.Enums.MutabakatStates))
        txtdurum.Properties.ValueMember = "ID"
        txtdurum.Properties.DisplayMember = "NAME"
    End Sub
    ''' <summary>
    ''' Reads only the first row. Because of the query's final ordering, that row holds the newest
    ''' status entry whose state equals the current DURUM.
    ''' </summary>
    Public Sub Eski(ByVal RefNo As String)
        Try
            If Baglan.State = ConnectionState.Open Then Baglan.Close()
            Baglan.Open()
            Dim cm As New SqlCommand
            cm.Connection = Baglan
            ' The group GUID falls back to MUTGUID when MUTGRUPGUID is null or empty. DURUM is the
            ' newest status by MUTDURTAR (then MUTDURID, as the date has no time), or 0 when none
            ' exists, and the LEFT JOIN attaches that status row, the newest first.
            cm.CommandText = "select * from (
SELECT *, COALESCE(NULLIF(MUTGRUPGUID,''),MUTGUID) AS MUTABAKATGUID,
ISNULL((SELECT TOP 1 MUTDURUM FROM " & MutabakatBaglanti.Tablo("TEDURUM") & " WHERE MUTDURREFNO=COALESCE(NULLIF(MUTGRUPGUID,''),MUTGUID) ORDER BY MUTDURTAR DESC, MUTDURID DESC),0) as DURUM FROM " & MutabakatBaglanti.Tablo("TEMUTABAKAT") & " INNER JOIN " & MutabakatBaglanti.Tablo("TEBAKIYE") & "
ON MUTBAKCARKOD=MUTCARKOD AND MUTBAKFIRMAKOD=MUTFIRMAKOD
WHERE COALESCE(NULLIF(MUTGRUPGUID,''),MUTGUID)=@RefNo)SS LEFT JOIN " & MutabakatBaglanti.Tablo("TEDURUM") & " ON TEDURUM.MUTDURREFNO=SS.MUTABAKATGUID AND TEDURUM.MUTDURUM=SS.DURUM ORDER BY TEDURUM.MUTDURTAR DESC, TEDURUM.MUTDURID DESC"
            cm.Parameters.AddWithValue("@RefNo", RefNo)
            Dim read As SqlDataReader = cm.ExecuteReader
            ' When no row matches, the fields and boxes keep whatever values they held before.
            If read.Read Then
                txtId.Text = read("MUTABAKATGUID").ToString.Trim
                GuidNo = read("MUTABAKATGUID").ToString.Trim
                CarKod = read("MUTCARKOD").ToString.Trim
                ' When the LEFT JOIN finds no status row, MUTDURID is DBNull and becomes the empty
                ' string. Val then gives 0.
                MutId = Val(read("MUTDURID").ToString.Trim)
                txttarih.EditValue = Now
                read.Close()
            Else
                read.Close()
            End If
            If Baglan.State = ConnectionState.Open Then Baglan.Close()
            Bekle = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_save_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btn_save.ItemClick, btn_saveClose.ItemClick
        Try
            ' An empty date is filled with the current time, but saving stops, so the user has to
            ' click again to save.
            If txttarih.EditValue Is Nothing Then
                txttarih.EditValue = Now
                Exit Sub
            End If

            If txtdurum.EditValue Is Nothing OrElse txtdurum.EditValue.ToString() = "" Then
                Msg.Mesaj("Lütfen Durum Seçiniz ...", True)
                txtdurum.Focus()
                Exit Sub
            End If

            ' The code continues only when the user answers OK.
            If Msg.Sor(Msg.AskSave, False) = Windows.Forms.DialogResult.OK Then
            Else
                Exit Sub
            End If

            If Baglan.State = ConnectionState.Open Then Baglan.Close()
            Baglan.Open()
            Dim cm As New SqlCommand
            cm.Connection = Baglan
            cm.CommandText = "INSERT INTO " & MutabakatBaglanti.Tablo("TEDURUM") & " (MUTDURREFNO,MUTDURUM,MUTDURCARKOD,MUTDURTAR,MUTDURIP,MUTDURKULKOD,MUTDURFIRMAKOD,MUTDURACIKLAMA) 
VALUES(@RefNo,@Durum,@CarKod,@Tarih,@Ip,@KulKod,
@FirmaKod,@Aciklama)"
            ' txtId holds the group GUID that Eski loaded. This is the same key Eski's query
            ' matches on MUTDURREFNO.
            cm.Parameters.AddWithValue("@RefNo", txtId.Text.Trim)
            cm.Parameters.AddWithValue("@Durum", CStr(txtdurum.EditValue))
            cm.Parameters.AddWithValue("@CarKod", CarKod)
            ' Only year, month and day are stored, as digits with no time part. This is why Eski
            ' breaks ties on the same day by MUTDURID.
            cm.Parameters.AddWithValue("@Tarih", CDate(txttarih.EditValue).ToString("yyyyMMdd"))
            cm.Parameters.AddWithValue("@Ip", "")
            cm.Parameters.AddWithValue("@KulKod", txtcevaplayan.Text.Trim)
            cm.Parameters.AddWithValue("@FirmaKod", "" & Obredex.Data.PrileZo.Models.Mutabakat.FIRMAKOD)
            cm.Parameters.AddWithValue("@Aciklama", txtaciklama.Text.Trim)
            cm.ExecuteNonQuery()
            Msg.Mesaj(Msg.Saved, False)
            ' Only the save-and-close button hides the form. Hide keeps the instance, while the
            ' close button disposes it through Close.
            If e.Item.Name = "btn_saveClose" Then
                Me.Hide()
            End If
            Bekle = False
        Catch ex As Exception
            Msg.Hata(ex)
        Finally
            ' In VB, Finally also runs on the early Exit Sub paths above. Close is then called on
            ' a connection that was not opened here.
            Baglan.Close()
        End Try
    End Sub


    Private Sub btn_delete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btn_delete.ItemClick
        Try
            ' When MutId is 0, no status row was loaded, so there is nothing to delete.
            If (MutId <> 0) Then
            Else
                Exit Sub
            End If

            If Msg.Sor(Msg.AskDelete, True) = Windows.Forms.DialogResult.OK Then
            Else
                Exit Sub
            End If

            If Baglan.State = ConnectionState.Open Then Baglan.Close()
            Baglan.Open()
            Dim cm As New SqlCommand
            cm.Connection = Baglan
            ' Deletes only the single status row Eski selected, not the rest of the group's
            ' history.
            cm.CommandText = "DELETE FROM " & MutabakatBaglanti.Tablo("TEDURUM") & " WHERE MUTDURID='" & MutId & "'"
            cm.ExecuteNonQuery()
            Msg.Mesaj(Msg.Deleted, False)
            Bekle = False

        Catch ex As Exception
            Msg.Hata(ex)

        Finally
            Baglan.Close()
        End Try
    End Sub

    Private Sub btn_close_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btn_close.ItemClick
        Me.Close()
    End Sub
End Class
