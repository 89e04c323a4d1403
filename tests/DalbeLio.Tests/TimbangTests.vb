''' <summary>Transaksi (fTimbang, with the indicator stand-in) and Pencatatan Manual.</summary>
Public Class TimbangTests

    ''' <summary>F2 and the chain of a first weighing up to the weight box.</summary>
    Private Shared Sub IsiTimbangPertama(f As fTimbang)
        ' The item table gets one row, so the Enter on the item grid has SAWIT to pick.
        Sql("INSERT INTO TblBarang VALUES ('B01','SAWIT')")
        ' F2 starts a first weighing, and each Enter moves on to the next box. The plate is typed
        ' in lower case and stored upper-cased. The two grid Enters pick the current item and
        ' status rows, and CekHasil expects "LUNAS" from the status pick.
        Tekan(f, Keys.F2)
        Isi(f.tNopolTim, "b 1234 xy")
        Tekan(f.DataGridbrgtim, Keys.Enter)
        Isi(f.tPengirimTim, "budi")
        Isi(f.tSupirTim, "amat")
        Tekan(f.DataGridStatusTim, Keys.Enter)
        Isi(f.tBkrkgTim, "50")
        Isi(f.tHargakgTim, "2500")
        Isi(f.tRefaksiTim, "2")
        Isi(f.tAmperaTim, "25500")
    End Sub

    Private Shared Function Kolom(nama As String) As Object
        ' The column name is joined into the SQL text. Every caller passes a fixed column name.
        Return Sql("SELECT " & nama & " FROM TblTimbang WHERE fNomorTim = 1")
    End Function

    ''' <summary>
    ''' The expected figures follow from weights 12000 and 4000. Bruto is 12000 - 4000 = 8000. Netto
    ''' is 8000 less 2 percent refaksi (160) = 7840, and 7840 × 2500 = 19,600,000 before the
    ''' deductions that bring the row to 19,175,000.
    ''' </summary>
    Private Shared Sub CekHasil(cst As String)
        Assert.Equal(1L, Sql("SELECT COUNT(*) FROM TblTimbang"))
        Assert.Equal("B 1234 XY", Kolom("fNopolTim"))
        Assert.Equal("SAWIT", Kolom("fNamaBrgTim"))
        Assert.Equal("LUNAS", Kolom("fStatusTim"))
        ' The weights are read back as Double.
        Assert.Equal(12000.0, Kolom("fBeratTim1"))
        Assert.Equal(4000.0, Kolom("fBeratTim2"))
        Assert.Equal(8000.0, Kolom("fBrutoTim"))
        Assert.Equal(7840.0, Kolom("fNettoTim"))
        Assert.Equal(19175000.0, Kolom("fHargaBrsTim"))
        ' fCst is empty for an indicator weighing and "M" for a manual one.
        Assert.Equal(cst, Kolom("fCst"))
        ' Both weighing dates are stored as invariant yyyy-MM-dd text for today.
        Dim hariIni = Date.Today.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
        Assert.Equal(hariIni, Kolom("fTanggalTim1"))
        Assert.Equal(hariIni, Kolom("fTanggalTim2"))
    End Sub

    <Fact>
    Public Sub Transaksi_DuaTimbangDariIndikator()
        Jalankan(Sub()
                     ' The test writes the weight into the file named by INDIKATOR_BERAT. The
                     ' indicator settings row, id 1, takes its port from INDIKATOR_PORT.
                     Dim berat = Environment.GetEnvironmentVariable("INDIKATOR_BERAT")
                     Sql("INSERT INTO TblIndikator VALUES (1,@p0,'2400','Even','7','1',',','1','6')",
                         Environment.GetEnvironmentVariable("INDIKATOR_PORT"))
                     File.WriteAllText(berat, "12000")
                     Dim f As New fTimbang()
                     f.Show()
                     ' The label shows the reading with thousands grouping: 12000 is shown as
                     ' "12,000". On a timeout, the failure text carries the label and every
                     ' message.
                     Assert.True(Tunggu(Function() f.lBeratIndikator.Text = "12,000"), "berat: " & f.lBeratIndikator.Text & String.Join("|", Pesan))

                     IsiTimbangPertama(f)
                     ' Enter in the first weight box saves the row with fBeratTim2 at 0, which
                     ' leaves the weighing open.
                     Tekan(f.tBeratTim1, Keys.Enter)
                     Assert.Equal(0.0, Kolom("fBeratTim2"))
                     Assert.Equal(12000.0, Kolom("fBeratTim1"))

                     File.WriteAllText(berat, "4000")
                     Assert.True(Tunggu(Function() f.lBeratIndikator.Text = "4,000"))
                     ' F6 opens the number search. "1" loads the open row, and Enter in the second
                     ' weight box takes 4000 from the indicator and closes the row.
                     Tekan(f, Keys.F6)
                     Isi(f.tCariKodeTim, "1")
                     Tekan(f.tBeratTim2, Keys.Enter)
                     CekHasil("")
                 End Sub)
    End Sub

    ''' <summary>
    ''' Manual is passed where fTimbang is expected and runs the same chain. Here both weights are
    ''' typed instead of read.
    ''' </summary>
    <Fact>
    Public Sub Manual_BeratDiketik()
        Jalankan(Sub()
                     Dim f As New Manual()
                     f.Show()
                     IsiTimbangPertama(f)
                     Isi(f.tBeratTim1, "12000")
                     ' The "M" mark is already written at the first weighing.
                     Assert.Equal("M", Kolom("fCst"))
                     Tekan(f, Keys.F6)
                     Isi(f.tCariKodeTim, "1")
                     Isi(f.tBeratTim2, "4000")
                     CekHasil("M")
                 End Sub)
    End Sub

    <Fact>
    Public Sub Indikator_PortGagalDibuka_FormTetapTerbuka_FrameDibacaDariSetting()
        Jalankan(Sub()
                     ' The port path "/tidak/ada" cannot be opened. The other columns are the
                     ' frame settings that BacaBerat uses.
                     Sql("INSERT INTO TblIndikator VALUES (1,'/tidak/ada','9600','None','8','1',';','2','5')")
                     Dim f As New fTimbang()
                     f.Show()
                     ' The open failure raises exactly one message and the form stays visible.
                     ' BacaBerat still parses "+12345kg" to 12345.
                     Assert.StartsWith("Indikator tidak dapat dibuka", Pesan.Single())
                     Assert.True(f.Visible)
                     Assert.Equal(12345D, f.BacaBerat("+12345kg"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub TimbangKedua_BarisSudahDitutup_Ditolak()
        Jalankan(Sub()
                     ' This row already has both weights, so the F6 lookup refuses it and keeps
                     ' the second weight box disabled.
                     Sql("INSERT INTO TblTimbang (fNomorTim, fTanggalTim1, fBeratTim1, fBeratTim2, fCst) VALUES (1,'2026-01-02',12000,4000,'')")
                     Dim f As New Manual()
                     f.Show()
                     Tekan(f, Keys.F6)
                     Isi(f.tCariKodeTim, "1")
                     Assert.Equal("Nomor ini sudah timbang kedua.", Pesan.Single())
                     Assert.False(f.tBeratTim2.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub TimbangPertama_NopolKosong_TidakLanjut()
        Jalankan(Sub()
                     Dim f As New Manual()
                     f.Show()
                     Tekan(f, Keys.F2)
                     ' On an empty table, F2 numbers the first transaction as 1, padded to seven
                     ' digits.
                     Assert.Equal("0000001", f.tNomorTim.Text)
                     ' A plate of only spaces counts as empty. The plate box stays enabled and the
                     ' item grid is not shown.
                     Isi(f.tNopolTim, "  ")
                     Assert.True(f.tNopolTim.Enabled)
                     Assert.False(f.DataGridbrgtim.Visible)
                 End Sub)
    End Sub
End Class
