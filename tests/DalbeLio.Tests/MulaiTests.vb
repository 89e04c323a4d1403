''' <summary>Start and licence: fmainmenu.CekHardware and the screen each result opens.</summary>
Public Class MulaiTests

    ''' <summary>The fingerprint row that flisensi's SN step writes, and its SimpanData.</summary>
    Public Shared Sub Registrasikan()
        ' The form is never shown; it is used only for its helpers. These hash this machine's
        ' trimmed HDD, CPU and machine ids, so CekHardware finds a matching row.
        Dim reg As New flisensi()
        Sql("INSERT INTO TblLisensiku (fhdd,fcpuid,fmachineid) VALUES (@p0,@p1,@p2)",
            reg.HashMD5(reg.GetHDD().Trim()), reg.HashMD5(reg.GetCpuID().Trim()), reg.HashMD5(reg.GetMachineID().Trim()))
        ' The boxes are filled directly and SimpanData is called, bypassing the Enter chain that
        ' LisensiTests covers.
        reg.txtNamaPrs.Text = "PT MAJU"
        reg.txtDesaPrs.Text = "SUKAMAJU"
        reg.txtKecamatanPrs.Text = "CIBEBER"
        reg.txtKabupatenPrs.Text = "CIANJUR"
        reg.txtProvinsiPrs.Text = "JAWA BARAT"
        reg.SimpanData()
    End Sub

    ''' <summary>
    ''' Gives today offset by hari days, in dd/MM/yyyy, the text form the licence dates are stored
    ''' in. Tgl(-2) is two days ago, Tgl(0) is today.
    ''' </summary>
    Private Shared Function Tgl(hari As Integer) As String
        Return Date.Today.AddDays(hari).ToString("dd/MM/yyyy")
    End Function

    ''' <summary>Expiry and last run written and signed as fAktivasilagi writes them.</summary>
    Private Shared Sub TulisLisensi(tanggal As String, lastRun As String)
        ' This UPDATE has no WHERE, so it rewrites every row; Registrasikan leaves exactly one.
        ' Signing the same two strings makes the row valid until a test changes a field
        ' afterwards.
        Sql("UPDATE TblLisensiku SET ftanggal=@p0, fLastRun=@p1, fSignature=@p2",
            tanggal, lastRun, New fAktivasilagi().BuatSignature(tanggal, lastRun))
    End Sub

    ''' <summary>
    ''' With no licence row, Show opens flisensi modally. Layar's timer closes it and records
    ''' "Dialog:flisensi". Transaksi stays locked and CekHardware returns 0. After Registrasikan it
    ''' returns 1.
    ''' </summary>
    <Fact>
    Public Sub Start_TanpaLisensiKeRegistrasi_SetelahRegistrasiKeLogin()
        Jalankan(Sub()
                     Dim menu As New fmainmenu()
                     menu.Show()
                     Assert.Contains("Dialog:flisensi", Pesan)
                     Assert.False(menu.TransaksiToolStripMenuItem.Enabled)
                     Assert.Equal(0, menu.CekHardware())

                     Registrasikan()
                     Assert.Equal(1, menu.CekHardware())
                 End Sub)
    End Sub

    <Fact>
    Public Sub Start_LisensiSahBukaLoginDanDataPerusahaan()
        Jalankan(Sub()
                     Registrasikan()
                     Dim menu As New fmainmenu()
                     menu.Show()
                     ' Tunggu pumps the message loop for up to ten seconds, until the timer has
                     ' recorded the flogin dialog.
                     Assert.True(Tunggu(Function() Pesan.Contains("Dialog:flogin")))
                     ' The company name and province are read from the licence row that
                     ' Registrasikan saved.
                     Assert.Equal("PT MAJU", menu.vNamaPrs)
                     Assert.Equal("JAWA BARAT", menu.vProv)
                     Assert.True(menu.LoginToolStripMenuItem.Enabled)
                 End Sub)
    End Sub

    ''' <summary>
    ''' The results exercised here: 1 is valid, 2 is expired, 3 is a clock set back or a signature
    ''' mismatch, and 0 is a hardware mismatch or no database.
    ''' </summary>
    <Fact>
    Public Sub CekHardware_TiapKeadaanLisensi()
        Jalankan(Sub()
                     Registrasikan()
                     Dim menu As New fmainmenu()
                     menu.Show()
                     Assert.True(Tunggu(Function() Pesan.Contains("Dialog:flogin")))

                     ' A valid row moves fLastRun forward with a new signature.
                     TulisLisensi(Tgl(7), Tgl(-2))
                     Dim sigLama = Sql("SELECT fSignature FROM TblLisensiku")
                     ' A valid check rewrites fLastRun to today and re-signs with the same expiry
                     ' and today. So the Tgl(7) and Tgl(-2) signature becomes
                     ' BuatSignature(Tgl(7), Tgl(0)).
                     Assert.Equal(1, menu.CekHardware())
                     Assert.Equal(Tgl(0), Sql("SELECT fLastRun FROM TblLisensiku"))
                     Assert.NotEqual(sigLama, Sql("SELECT fSignature FROM TblLisensiku"))
                     Assert.Equal(menu.BuatSignature(Tgl(7), Tgl(0)), Sql("SELECT fSignature FROM TblLisensiku"))

                     ' Valid through the expiry day, expired after it.
                     TulisLisensi(Tgl(0), Tgl(0))
                     ' An expiry equal to today still returns 1. An expiry of yesterday returns 2.
                     Assert.Equal(1, menu.CekHardware())
                     TulisLisensi(Tgl(-1), Tgl(-1))
                     Assert.Equal(2, menu.CekHardware())

                     ' The clock set back.
                     TulisLisensi(Tgl(7), Tgl(1))
                     Pesan.Clear()
                     ' A last run of tomorrow is later than today's clock. This returns 3 and
                     ' raises exactly one message.
                     Assert.Equal(3, menu.CekHardware())
                     Assert.StartsWith("Tanggal komputer terdeteksi dimundurkan", Pesan.Single())

                     ' A changed expiry with the old signature.
                     TulisLisensi(Tgl(7), Tgl(0))
                     ' Only the expiry changes, so the stored signature no longer matches and the
                     ' result is 3.
                     Sql("UPDATE TblLisensiku SET ftanggal=@p0", Tgl(300))
                     Assert.Equal(3, menu.CekHardware())

                     ' Other hardware.
                     TulisLisensi(Tgl(7), Tgl(0))
                     ' A CPU hash that matches nothing makes the row count as unregistered, so the
                     ' result is 0.
                     Sql("UPDATE TblLisensiku SET fcpuid='lain'")
                     Assert.Equal(0, menu.CekHardware())

                     ' No database.
                     File.Delete(DbPath)
                     ' With the file deleted, CekHardware returns 0 and shows exactly one message.
                     Pesan.Clear()
                     Assert.Equal(0, menu.CekHardware())
                     Assert.Equal({"Database tidak ditemukan"}, Pesan)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Start_LisensiHabisBukaBerlangganan()
        Jalankan(Sub()
                     Registrasikan()
                     TulisLisensi(Tgl(-1), Tgl(-1))
                     Dim menu As New fmainmenu()
                     menu.Show()
                     ' An expired licence opens faktivasilagi modally and leaves Login locked.
                     Assert.Contains("Dialog:faktivasilagi", Pesan)
                     Assert.False(menu.LoginToolStripMenuItem.Enabled)
                 End Sub)
    End Sub
End Class
