''' <summary>Start and licence: fmainmenu.CekHardware and the screen each result opens.</summary>
Public Class MulaiTests

    ''' <summary>The fingerprint row that flisensi's SN step writes, and its SimpanData.</summary>
    Public Shared Sub Registrasikan(Optional nama As String = "PT MAJU")
        Dim reg As New flisensi()
        Sql("INSERT INTO TblLisensiku (fhdd,fcpuid,fmachineid) VALUES (@p0,@p1,@p2)",
            reg.HashMD5(reg.GetHDD().Trim()), reg.HashMD5(reg.GetCpuID().Trim()), reg.HashMD5(reg.GetMachineID().Trim()))
        reg.txtNamaPrs.Text = nama
        reg.txtDesaPrs.Text = "SUKAMAJU"
        reg.txtKecamatanPrs.Text = "CIBEBER"
        reg.txtKabupatenPrs.Text = "CIANJUR"
        reg.txtProvinsiPrs.Text = "JAWA BARAT"
        reg.SimpanData()
    End Sub

    <Fact>
    Public Sub Start_TanpaLisensiKeRegistrasi_SetelahRegistrasiKeLogin()
        Jalankan(Sub()
                     Dim menu As New fmainmenu()
                     menu.Show()
                     Assert.Contains("Dialog:flisensi", Pesan)
                     Assert.Equal(0, menu.CekHardware())

                     Registrasikan()
                     Assert.Equal(1, menu.CekHardware())
                 End Sub)
    End Sub
End Class
