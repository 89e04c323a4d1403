''' <summary>Registrasi (flisensi) and Berlangganan (fAktivasilagi), up to the vendor's SN.</summary>
Public Class LisensiTests

    ''' <summary>
    ''' The screen thread's timer answers each message box and records its text, so Pesan must hold
    ''' exactly these two texts in this order. Any other box raised by Show or by either entry fails
    ''' the test. "12345" is numeric and gets "Registrasi gagal", while "abc" is not numeric and
    ''' gets "Nilai tidak valid". No licence row is written, and the company name box stays hidden.
    ''' </summary>
    <Fact>
    Public Sub Registrasi_SnSalahDanBukanAngkaDitolak()
        Jalankan(Sub()
                     Dim f As New flisensi()
                     f.Show()
                     Isi(f.Masuk, "12345")
                     Isi(f.Masuk, "abc")
                     Assert.Equal({"Registrasi gagal", "Nilai tidak valid"}, Pesan)
                     ' SQLite returns COUNT(*) as a 64-bit integer, so the expected value is
                     ' written 0L to compare equal.
                     Assert.Equal(0L, Sql("SELECT COUNT(*) FROM TblLisensiku"))
                     Assert.False(f.txtNamaPrs.Visible)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Registrasi_DataPerusahaanDisimpanDenganMasaCoba7Hari()
        Jalankan(Sub()
                     Dim f As New flisensi()
                     f.Show()
                     ' The state the SN step leaves: the fingerprint row and the first box open.
                     Sql("INSERT INTO TblLisensiku (fhdd,fcpuid,fmachineid) VALUES (@p0,@p1,@p2)",
                         f.HashMD5(f.txthdd.Text), f.HashMD5(f.txtcpu.Text), f.HashMD5(f.txtmachine.Text))
                     ' The SN step is skipped, so the first company box is opened by hand before
                     ' typing starts.
                     f.txtNamaPrs.Visible = True
                     f.txtNamaPrs.Enabled = True

                     Isi(f.txtNamaPrs, "pt maju")
                     Isi(f.txtDesaPrs, "SUKAMAJU")
                     Isi(f.txtKecamatanPrs, "CIBEBER")
                     Isi(f.txtKabupatenPrs, "CIANJUR")
                     Isi(f.txtProvinsiPrs, "JAWA BARAT")

                     ' The Enter in the last box, the province, is what saves the row, so only the
                     ' last message is checked.
                     Assert.Equal("Data berhasil disimpan", Pesan.Last())
                     ' The trial expiry is stored as dd/MM/yyyy text for today plus seven days.
                     ' The signature covers that expiry and today as the last run.
                     Dim tgl7 = Date.Today.AddDays(7).ToString("dd/MM/yyyy")
                     Dim hariIni = Date.Today.ToString("dd/MM/yyyy")
                     Assert.Equal("PT MAJU", Sql("SELECT fNamaPrs FROM TblLisensiku"))
                     Assert.Equal("CIANJUR", Sql("SELECT fKabupatenPrs FROM TblLisensiku"))
                     Assert.Equal(tgl7, Sql("SELECT ftanggal FROM TblLisensiku"))
                     Assert.Equal(f.BuatSignature(tgl7, hariIni), Sql("SELECT fSignature FROM TblLisensiku"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Berlangganan_PilihPaketBatalDanKodeSalah()
        Jalankan(Sub()
                     MulaiTests.Registrasikan()
                     Pesan.Clear()
                     Dim sebelum = Sql("SELECT ftanggal || fSignature FROM TblLisensiku")
                     Dim f As New fAktivasilagi()
                     f.Show()
                     Assert.False(f.Masuk.Enabled)

                     ' Choosing one package disables the other three, enables code entry and fills
                     ' Waktu.
                     f.CheckBox3bulan.Checked = True
                     Assert.False(f.CheckBox1bulan.Enabled)
                     Assert.False(f.CheckBox6bulan.Enabled)
                     Assert.False(f.CheckBox1tahun.Enabled)
                     Assert.True(f.Masuk.Enabled)
                     Assert.NotEqual("", f.Waktu.Text)

                     ' Batal unticks the package, re-enables every choice and locks code entry
                     ' again.
                     f.ButtonBatal.PerformClick()
                     Assert.False(f.CheckBox3bulan.Checked)
                     Assert.True(f.CheckBox1tahun.Enabled)
                     Assert.False(f.Masuk.Enabled)

                     f.CheckBox1bulan.Checked = True
                     ' A numeric wrong code and a non-numeric one each give their own message, and
                     ' neither changes the licence row.
                     Isi(f.Masuk, "1")
                     Isi(f.Masuk, "satu")
                     Assert.Equal({"Kode aktivasi salah.", "Kode aktivasi tidak valid."}, Pesan)
                     Assert.Equal(sebelum, Sql("SELECT ftanggal || fSignature FROM TblLisensiku"))
                 End Sub)
    End Sub
End Class
