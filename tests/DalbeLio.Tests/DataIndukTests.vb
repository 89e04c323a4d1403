''' <summary>Data Induk Barang (findukbarang), Operator (Dataoperator) and System > Indikator (fIndikator).</summary>
Public Class DataIndukTests

    <Fact>
    Public Sub Barang_TambahCariMajuMundurHapus()
        Jalankan(Sub()
                     Dim f As New findukbarang()
                     f.Show()
                     For Each brg In {"B01|sawit", "B02|karet"}
                         f.mnTambahToolStripMenuItem.PerformClick()
                         Isi(f.txtKodeBrg, brg.Split("|"c)(0))
                         Isi(f.txtNamaBrg, brg.Split("|"c)(1))
                     Next
                     Assert.Equal("SAWIT", Sql("SELECT fNamaBrg FROM TblBarang WHERE fKodeBrg='B01'"))
                     Assert.Equal("B01", f.txtKodeBrg.Text)

                     f.mnMundurToolStripMenuItem.PerformClick()
                     Assert.Equal("B02", f.txtKodeBrg.Text)
                     f.mnMajuToolStripMenuItem.PerformClick()
                     Assert.Equal("B01", f.txtKodeBrg.Text)

                     f.mnCariToolStripMenuItem.PerformClick()
                     Isi(f.txtCari, "are")
                     Assert.Equal("B02", f.txtKodeBrg.Text)
                     f.mnHapusToolStripMenuItem.PerformClick()
                     ' group_concat returns the remaining codes as one string, so exactly one code
                     ' left gives "B01".
                     Assert.Equal({"B01"}, New String() {CStr(Sql("SELECT group_concat(fKodeBrg) FROM TblBarang"))})
                 End Sub)
    End Sub

    <Fact>
    Public Sub Barang_KodeKosongDanKembarDitolak()
        Jalankan(Sub()
                     Sql("INSERT INTO TblBarang VALUES ('B01','SAWIT')")
                     Dim f As New findukbarang()
                     f.Show()
                     f.mnTambahToolStripMenuItem.PerformClick()
                     Isi(f.txtKodeBrg, "")
                     Isi(f.txtKodeBrg, "B01")
                     Assert.Equal({"Kode tidak boleh kosong", "Kode sudah ada!"}, Pesan)
                     Assert.False(f.txtNamaBrg.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Operator_TambahCariHapus_LevelSelain1Atau9Ditolak()
        Jalankan(Sub()
                     Dim f As New Dataoperator()
                     f.Show()
                     f.TambahToolStripMenuItem.PerformClick()
                     Isi(f.txtKodeopr, "adm")
                     Isi(f.txtNamaopr, "budi")
                     Isi(f.txtPassopr, "rahasia")
                     Isi(f.txtLevelopr, "5")
                     Assert.Equal({"Level hanya boleh 1 atau 9"}, Pesan)
                     Assert.Equal(0L, Sql("SELECT COUNT(*) FROM TblOperator"))
                     Isi(f.txtLevelopr, "9")
                     Assert.Equal("BUDI", Sql("SELECT fNamaopr FROM TblOperator WHERE fKodeopr='ADM'"))
                     ' The password typed as "rahasia" is stored as the hash of "RAHASIA", which
                     ' is why the login below succeeds with the lower-case text.
                     Assert.Equal(f.HashText("RAHASIA"), Sql("SELECT fPassopr FROM TblOperator"))
                     Assert.Equal(f.HashText("9"), Sql("SELECT fLevelopr FROM TblOperator"))
                     ' The new operator logs in with what was typed.
                     Dim menu As New fmainmenu()
                     Dim login As New flogin With {.frmMenu = menu}
                     login.Show()
                     Isi(login.txtkodelog, "adm")
                     Isi(login.txtPasslog, "rahasia")
                     Assert.Equal("Login berhasil", Pesan.Last())

                     ' The placeholder password and level are only needed for the search and
                     ' delete steps below.
                     Sql("INSERT INTO TblOperator VALUES ('OPR','WATI','x','y')")
                     f.CariToolStripMenuItem.PerformClick()
                     Isi(f.txtCari, "wat")
                     Assert.Equal("OPR", f.txtKodeopr.Text)
                     f.HapusToolStripMenuItem.PerformClick()
                     Assert.Equal("ADM", Sql("SELECT group_concat(fKodeopr) FROM TblOperator"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Indikator_DiisiSekaliLaluDiubahKotakDemiKotak()
        Jalankan(Sub()
                     Dim f As New fIndikator()
                     f.Show()
                     Assert.Equal("COM1", Sql("SELECT fPort FROM TblIndikator WHERE id=1"))
                     f.mnUbahToolStripMenuItem.PerformClick()
                     Isi(f.txtPort, "/dev/ttyUSB0")
                     Isi(f.txtBaudRate, "")
                     Assert.True(f.txtBaudRate.Enabled)
                     Assert.False(f.txtParity.Enabled)
                     Isi(f.txtBaudRate, "9600")
                     For Each kotak In {f.txtParity, f.txtDataBits, f.txtStopBits, f.txtSplitChar, f.txtStarPos, f.txtLength}
                         Tekan(kotak, Keys.Enter)
                     Next
                     Assert.Equal({"Setting indikator berhasil diupdate"}, Pesan)
                     Assert.Equal("/dev/ttyUSB0|9600|Even|6", Sql("SELECT fPort||'|'||fBaudRate||'|'||fParity||'|'||fLength FROM TblIndikator"))

                     Dim lagi As New fIndikator()
                     lagi.Show()
                     Assert.Equal(1L, Sql("SELECT COUNT(*) FROM TblIndikator"))
                     Assert.Equal("/dev/ttyUSB0", lagi.txtPort.Text)
                 End Sub)
    End Sub
End Class
