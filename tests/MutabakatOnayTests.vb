Imports System.Reflection

''' <summary>The screen's jobs, through the real form, SqlClient and the SQL Server stand-in.</summary>
Public Class MutabakatOnayTests
    Implements IClassFixture(Of Sunucu)

    ''' <summary>Starts the SQL Server stand-in on the port that the program's settings name, on a new database.</summary>
    Public Class Sunucu
        ''' <summary>
        ''' xUnit makes one Sunucu for the whole class, so every test shares this database and the
        ''' rows that earlier tests add; the tests therefore compare counts before and after rather
        ''' than fixed totals.
        ''' </summary>
        Public Sub New()
            Dim veritabani = IO.Path.GetTempFileName()
            ' GetTempFileName creates the file, and deleting it lets Start find no database and
            ' build one from Bulut.sql.
            IO.File.Delete(veritabani)
            ' The Data Source is read as host,port; for example, "host,1433" gives 1433, and a
            ' Data Source without a comma throws here.
            Dim port = CInt(New SqlConnectionStringBuilder(ObredexCommon.MutabakatBaglanti.BulutConnectionString).DataSource.Split(","c)(1))
            SqlServer.SqlServer.Start(port, veritabani, "Bulut.sql")
            ' All three agreement rows share "01" as their fourth value. M-2 and M-3 both get the
            ' empty second value and C-2, so only M-1 carries G-1. C-1 and C-2 each get a TEBAKIYE
            ' row.
            Calistir("INSERT INTO TEMUTABAKAT VALUES (@p0,@p1,@p2,@p3), (@p4,@p5,@p6,@p3), (@p7,@p5,@p6,@p3); INSERT INTO TEBAKIYE VALUES (@p2,@p3), (@p6,@p3)", "M-1", "G-1", "C-1", "01", "M-2", "", "C-2", "M-3")
        End Sub
    End Class

    Private Shared Function Calistir(sql As String, ParamArray degerler As String()) As DataTable
        Dim dt As New DataTable
        Using da As New SqlDataAdapter(sql, ObredexCommon.MutabakatBaglanti.BulutConnectionString)
            For i = 0 To degerler.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@p" & i, degerler(i))
            Next
            da.Fill(dt)
        End Using
        Return dt
    End Function

    Private Shared Function Durumlar(refNo As String) As DataTable
        Return Calistir("SELECT * FROM TEDURUM WHERE MUTDURREFNO=@p0", refNo)
    End Function

    ''' <summary>Runs the action while each message box that it opens is answered; returns the boxes' texts.</summary>
    Private Shared Function Cevapla(cevap As DialogResult, islem As Action) As List(Of String)
        Dim metinler As New List(Of String)
        ' A Windows Forms timer ticks on this thread's message loop, which MessageBox.Show keeps
        ' pumping while it waits, so each box is answered from inside its own modal loop within
        ' about 50 ms.
        Dim zamanlayici As New Timer With {.Interval = 50}
        AddHandler zamanlayici.Tick, Sub()
                                         For Each kutu In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                             ' Boxes are found by the private type name
                                             ' MessageBoxForm and read through the private field
                                             ' msgbox_text, so this works only with a WinForms
                                             ' that has both.
                                             metinler.Add(CStr(kutu.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(kutu)))
                                             ' Setting DialogResult ends the box's modal loop, so
                                             ' Sor returns this answer and Mesaj simply returns.
                                             kutu.DialogResult = cevap
                                         Next
                                     End Sub
        zamanlayici.Start()
        islem()
        zamanlayici.Stop()
        Return metinler
    End Function

    Private Shared Function Dugme(frm As frmMutabakatOnay, metin As String) As ToolStripItem
        ' Single throws if no button, or more than one, has this caption; captions are matched as
        ' written, && included.
        Return frm.StandaloneBarDockControl1.Items.Cast(Of ToolStripItem).Single(Function(b) b.Text = metin)
    End Function

    ''' <summary>
    ''' Show comes first so that handles exist before Eski loads the record; status 1 is Mutabik.
    ''' The caller owns the form and disposes it.
    ''' </summary>
    Private Shared Function Doldur(refNo As String) As frmMutabakatOnay
        Dim frm As New frmMutabakatOnay
        frm.Show()
        frm.Eski(refNo)
        frm.txtdurum.EditValue = 1
        frm.txtcevaplayan.Text = "Ayşe Yılmaz"
        frm.txtaciklama.Text = "Bakiye doğru"
        Return frm
    End Function

    <Fact>
    Public Sub Acilis_DurumListesiVeDugmeler()
        Using frm As New frmMutabakatOnay
            frm.Show()
            Assert.Equal("Mutabakat Onay Ekranı", frm.Text)
            ' && in a caption stands for one literal &.
            Assert.Equal({"Kaydet", "Kaydet && Kapat", "Kapat"}, frm.StandaloneBarDockControl1.Items.Cast(Of ToolStripItem).Select(Function(b) b.Text))
            Assert.Equal({"Cevaplanmadi", "Mutabik", "MutabikDegil"}, frm.txtdurum.Items.Cast(Of Object).Select(Function(r) frm.txtdurum.GetItemText(r)))
            ' With no row selected, the lookup returns the value last given to EditValue, so ""
            ' here is a value the form assigned, not a row.
            Assert.Equal("", frm.txtdurum.EditValue)
        End Using
    End Sub

    <Fact>
    Public Sub Kapat_VeEsc_FormuKapatir()
        Dim frm As New frmMutabakatOnay
        frm.Show()
        Dugme(frm, "Kapat").PerformClick()
        Assert.True(frm.IsDisposed)

        frm = New frmMutabakatOnay
        frm.Show()
        ' The Esc key as the focused editor receives it from the window system (WM_KEYDOWN).
        Dim tus = Message.Create(frm.txtcevaplayan.Handle, &H100, New IntPtr(Keys.Escape), IntPtr.Zero)
        ' Calling WndProc directly skips PreProcessMessage, so Esc can only close the form through
        ' the KeyPreview KeyDown path that the bar manager listens on.
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.txtcevaplayan, {tus})
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub Eski_GrupGuidYoksaMutGuid()
        Using frm As New frmMutabakatOnay
            ' M-3 has no status row yet, so the LEFT JOIN gives no status id.
            frm.Eski("M-3")
            Assert.Equal("M-3", frm.txtId.Text)
            Assert.Equal(Today, CDate(frm.txttarih.EditValue).Date)
            ' The same form is reused. G-1 is the second value of M-1's row, and loading by it
            ' shows G-1 rather than M-1.
            frm.Eski("G-1")
            Assert.Equal("G-1", frm.txtId.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Sil_AyniGunKaydedilenEnYeniDurumuSiler()
        ' Three status rows for G-1 with today's date in yyyyMMdd form; because all share the same
        ' day, the newest one is the one the delete must remove.
        Calistir("INSERT INTO TEDURUM (MUTDURREFNO,MUTDURUM,MUTDURTAR) VALUES (@p0,1,@p1), (@p0,2,@p1), (@p0,2,@p1)", "G-1", Today.ToString("yyyyMMdd"))
        ' Ids come back in the server's row order, which the final assertion takes as oldest to
        ' newest.
        Dim kimlikler = Function() Durumlar("G-1").Rows.Cast(Of DataRow).Select(Function(r) CInt(r("MUTDURID"))).ToList()
        Dim once = kimlikler()
        Using frm As New frmMutabakatOnay
            frm.Eski("G-1")
            ' OK answers both the delete question and the confirmation; the texts show the order,
            ' question first and then result.
            Assert.Equal({frm.Msg.AskDelete, frm.Msg.Deleted}, Cevapla(DialogResult.OK, Sub() frm.btn_delete.PerformClick()))
        End Using
        ' Only the last id of the earlier list is gone; rows left by other tests stay.
        Assert.Equal(once.Take(once.Count - 1), kimlikler())
    End Sub

    <Fact>
    Public Sub Kaydet_DurumSatiriEkler()
        Using frm = Doldur("G-1")
            Dim metinler = Cevapla(DialogResult.OK, Sub() Dugme(frm, "Kaydet").PerformClick())
            Assert.Equal({frm.Msg.AskSave, frm.Msg.Saved}, metinler)
            ' Last takes the row just added, on the assumption that rows come back in insert
            ' order.
            Dim satir = Durumlar("G-1").Rows.Cast(Of DataRow).Last()
            ' ToString makes the integer status, returned as bigint, comparable with "1"; the IP
            ' is expected empty and the date is today in yyyyMMdd form.
            Assert.Equal({"G-1", "1", "C-1", Today.ToString("yyyyMMdd"), "", "Ayşe Yılmaz", "01", "Bakiye doğru"},
                         {"MUTDURREFNO", "MUTDURUM", "MUTDURCARKOD", "MUTDURTAR", "MUTDURIP", "MUTDURKULKOD", "MUTDURFIRMAKOD", "MUTDURACIKLAMA"}.Select(Function(c) satir(c).ToString()))
        End Using
    End Sub

    <Fact>
    Public Sub Kaydet_DurumYokTarihBosVazgecildi_Eklemez()
        Dim once = Durumlar("M-2").Rows.Count
        Using frm = Doldur("M-2")
            Dim kaydet = Sub() Dugme(frm, "Kaydet").PerformClick()
            frm.txtdurum.EditValue = ""
            ' An empty status stops the save with only this warning, before the save question is
            ' asked.
            Assert.Equal({"Lütfen Durum Seçiniz ..."}, Cevapla(DialogResult.OK, kaydet))

            frm.txtdurum.EditValue = 2
            frm.txttarih.EditValue = Nothing
            ' A missing date stops the save without any box and only fills in the date, as the
            ' next assertion checks.
            Assert.Empty(Cevapla(DialogResult.OK, kaydet))
            Assert.NotNull(frm.txttarih.EditValue)

            ' Cancel on the save question ends the save without the Saved message; the unchanged
            ' count shows that none of the three tries added a row.
            Assert.Equal({frm.Msg.AskSave}, Cevapla(DialogResult.Cancel, kaydet))
            Assert.Equal(once, Durumlar("M-2").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub KaydetKapat_EkleyipGizler()
        Dim once = Durumlar("M-2").Rows.Count
        Using frm = Doldur("M-2")
            Cevapla(DialogResult.OK, Sub() Dugme(frm, "Kaydet && Kapat").PerformClick())
            ' Kaydet && Kapat hides the form instead of closing it, and the Using block disposes
            ' it.
            Assert.False(frm.Visible)
            Assert.Equal(once + 1, Durumlar("M-2").Rows.Count)
        End Using
    End Sub
End Class
