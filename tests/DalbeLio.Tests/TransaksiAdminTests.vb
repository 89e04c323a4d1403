''' <summary>System > Edit Admin (fEditTimbangAdmin) and Hapus Data (fHapusTransaksi).</summary>
Public Class TransaksiAdminTests

    ''' <summary>A weighing row as Transaksi stores it.</summary>
    Public Shared Sub TambahTimbang(nomor As Integer, tanggal As String, Optional barang As String = "SAWIT",
                                    Optional pengirim As String = "BUDI", Optional status As String = "LUNAS",
                                    Optional berat2 As Integer = 4000, Optional kodeBarang As String = "B01")
        ' This is a positional insert into every TblTimbang column in table order. The date @p5
        ' fills both weighing dates. Weight 1 is 12000, weight 2 is berat2, and bruto, netto and
        ' money columns are fixed values matching the 12000 and 4000 case.
        Sql("INSERT INTO TblTimbang VALUES (@p0,'B 1 X',@p1,@p2,@p3,'AMAT',@p4,50,2500,2,25500,@p5,'08:00:00',@p5,'09:00:00',12000,@p6,8000,160,7840,19600000,400000,19175000,'')",
            nomor, kodeBarang, barang, pengirim, status, tanggal, berat2)
    End Sub

    <Fact>
    Public Sub EditAdmin_Navigasi()
        Jalankan(Sub()
                     For i = 1 To 3
                         ' Rows 1 to 3 are dated on consecutive days of one month.
                         TambahTimbang(i, "2026-01-0" & i)
                     Next
                     Dim f As New fEditTimbangAdmin()
                     f.Show()
                     ' The form opens on the highest number, shown padded to seven digits.
                     Assert.Equal("0000003", f.tNomorTim.Text)
                     ' The stored yyyy-MM-dd date is shown as day:month:year with colons.
                     Assert.Equal("03:01:2026", f.tTanggalTim1.Text)
                     Tekan(f, Keys.Up)
                     Assert.Equal("0000002", f.tNomorTim.Text)
                     Tekan(f, Keys.Home)
                     Assert.Equal("0000001", f.tNomorTim.Text)
                     Tekan(f, Keys.Up)
                     ' Up on the first row only shows a message and stays on row 1, which is why
                     ' the following Down lands on row 2.
                     Assert.Equal({"Sudah data pertama"}, Pesan)
                     Tekan(f, Keys.Down)
                     Assert.Equal("0000002", f.tNomorTim.Text)
                     Tekan(f, Keys.End)
                     Assert.Equal("0000003", f.tNomorTim.Text)
                     Tekan(f, Keys.F6)
                     Isi(f.tCariKodeTim, "1")
                     Assert.Equal("0000001", f.tNomorTim.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub EditAdmin_UbahDenganHitungUlang_EscBatal_TanggalSalahDitolak()
        Jalankan(Sub()
                     ' A second item, B09, so the row can change item in this test.
                     Sql("INSERT INTO TblBarang VALUES ('B09','KARET')")
                     TambahTimbang(1, "2026-01-01")
                     Dim f As New fEditTimbangAdmin()
                     f.Show()

                     Tekan(f, Keys.F2)
                     Isi(f.tNopolTim, "zzz")
                     ' Escape during an edit restores the stored plate and locks the boxes again,
                     ' without saving.
                     Tekan(f, Keys.Escape)
                     Assert.Equal("B 1 X", f.tNopolTim.Text)
                     Assert.False(f.tNopolTim.Enabled)

                     Tekan(f, Keys.F2)
                     Isi(f.tNopolTim, "d 2 y")
                     Tekan(f.DataGridbrgtim, Keys.Enter)
                     Isi(f.tPengirimTim, "sinar")
                     Isi(f.tSupirTim, "joko")
                     Tekan(f.DataGridStatusTim, Keys.Enter)
                     Isi(f.tBkrkgTim, "50")
                     Isi(f.tHargakgTim, "2500")
                     Isi(f.tRefaksiTim, "2")
                     Isi(f.tAmperaTim, "25500")
                     ' This form wants the colon form of the date. The hyphen form is rejected and
                     ' the time box stays disabled.
                     Isi(f.tTanggalTim1, "2026-02-01")
                     Assert.Equal({"Format tanggal tidak valid"}, Pesan)
                     Assert.False(f.tJamTim1.Enabled)
                     Isi(f.tTanggalTim1, "01:02:2026")
                     Isi(f.tJamTim1, "08:00:00")
                     Isi(f.tTanggalTim2, "01:02:2026")
                     Isi(f.tJamTim2, "09:30:00")
                     Isi(f.tBeratTim1, "12000")
                     Isi(f.tBeratTim2, "4000")

                     ' The price is recalculated from the new fields and shown with thousands
                     ' grouping.
                     Assert.Equal("19,175,000", f.tHargaBrsTim.Text)
                     ' The row is read back as one joined string. REAL values print with ".0", the
                     ' date is stored back as yyyy-MM-dd, and fCst changes from empty to "E".
                     Assert.Equal("D 2 Y|B09|KARET|SINAR|2026-02-01|09:30:00|7840.0|400000.0|19175000.0|E",
                                  Sql("SELECT fNopolTim||'|'||fKodeBrgTim||'|'||fNamaBrgTim||'|'||fPengirimTim||'|'||fTanggalTim1||'|'||fJamTim2||'|'||fNettoTim||'|'||fTotBkrTim||'|'||fHargaBrsTim||'|'||fCst FROM TblTimbang"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub HapusData_PeriodeTermasukUjungnya_TanggalSalahDitolak_SemuaDikosongkan()
        Jalankan(Sub()
                     TambahTimbang(1, "2026-01-01")
                     TambahTimbang(2, "2026-01-05")
                     TambahTimbang(3, "2026-01-10")
                     TambahTimbang(4, "2026-01-11")
                     Dim f As New fHapusTransaksi()
                     f.Show()
                     ' Year-first input is rejected, while day-month-year with hyphens is accepted
                     ' by this form. The end date box stays locked until the start date is valid.
                     Isi(f.tTanggalTim1, "2026-01-05")
                     Assert.Equal({"Format tanggal tidak valid"}, Pesan)
                     Assert.False(f.tTanggalTim2.Enabled)
                     Isi(f.tTanggalTim1, "05-01-2026")
                     Isi(f.tTanggalTim2, "10-01-2026")
                     f.btnHapusPriode.PerformClick()
                     ' Both ends of the period are included, so rows 2 and 3 go and rows 1 and 4
                     ' remain.
                     Assert.Equal("1,4", Sql("SELECT group_concat(fNomorTim) FROM TblTimbang"))

                     ' Choosing "all" disables the date boxes, and Hapus Semua empties the table.
                     f.rbSemua.Checked = True
                     Assert.False(f.tTanggalTim1.Enabled)
                     f.btnHapusSemua.PerformClick()
                     Assert.Equal(0L, Sql("SELECT COUNT(*) FROM TblTimbang"))
                 End Sub)
    End Sub
End Class
