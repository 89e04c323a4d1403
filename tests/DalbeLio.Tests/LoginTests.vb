''' <summary>Login (flogin) and the menus it opens on fmainmenu.</summary>
Public Class LoginTests

    ''' <summary>
    ''' Password and level are stored as Dataoperator.HashText values. The login tests pass only if
    ''' flogin matches input against these hashes.
    ''' </summary>
    Private Shared Function Hash(teks As String) As String
        Return New Dataoperator().HashText(teks)
    End Function

    ''' <summary>The main menu as its Load leaves it before the login.</summary>
    Private Shared Function MenuTerkunci() As fmainmenu
        ' The menu is created but never shown, so its Load does not run. The locked state Load
        ' would leave is set here by hand instead.
        Dim menu As New fmainmenu()
        For Each item In {menu.TransaksiToolStripMenuItem, menu.DataIndukToolStripMenuItem, menu.LaporanToolStripMenuItem,
                          menu.SystemToolStripMenuItem, menu.OperatorToolStripMenuItem, menu.TimbangManualToolStripMenuItem,
                          menu.mnIndikatorToolStripMenuItem, menu.EditAdminToolStripMenuItem, menu.HapusDataToolStripMenuItem}
            item.Enabled = False
        Next
        ' Only Login starts enabled, so each test can see which items a login opens and whether
        ' Login itself is then disabled.
        menu.LoginToolStripMenuItem.Enabled = True
        Return menu
    End Function

    Private Shared Function Masuk(menu As fmainmenu, kode As String, sandi As String) As flogin
        ' frmMenu is the menu whose items the login unlocks.
        Dim f As New flogin With {.frmMenu = menu}
        f.Show()
        ' The code is entered first, then the password. The Enter in the password box is what runs
        ' the check.
        Isi(f.txtkodelog, kode)
        Isi(f.txtPasslog, sandi)
        Return f
    End Function

    Private Shared Sub TambahOperator(kode As String, sandi As String, level As String)
        Sql("INSERT INTO TblOperator VALUES (@p0,'OPERATOR',@p1,@p2)", kode, Hash(sandi), Hash(level))
    End Sub

    <Fact>
    Public Sub Login_Level9BukaSemuaMenu()
        Jalankan(Sub()
                     TambahOperator("ADM", "RAHASIA", "9")
                     Dim menu = MenuTerkunci()
                     ' The lower-case code and password still log in against hashes made from
                     ' upper-case text, so the login upper-cases what is typed.
                     Masuk(menu, "adm", "rahasia")
                     Assert.Equal("Login berhasil", Pesan.Last())
                     Assert.True(menu.TransaksiToolStripMenuItem.Enabled)
                     Assert.True(menu.OperatorToolStripMenuItem.Enabled)
                     Assert.True(menu.EditAdminToolStripMenuItem.Enabled)
                     Assert.True(menu.HapusDataToolStripMenuItem.Enabled)
                     Assert.True(menu.TimbangManualToolStripMenuItem.Enabled)
                     ' A successful login disables Login, and a level "9" login opens every locked
                     ' item.
                     Assert.False(menu.LoginToolStripMenuItem.Enabled)
                     Assert.Equal("OPERATOR", menu.VNamaoprtim)
                 End Sub)
    End Sub

    ''' <summary>
    ''' A level "1" login opens Transaksi, Data Induk and Laporan. Operator, indicator, Edit Admin,
    ''' Hapus Data and manual weighing stay locked.
    ''' </summary>
    <Fact>
    Public Sub Login_Level1HanyaMenuOperator()
        Jalankan(Sub()
                     TambahOperator("OPR", "SATU", "1")
                     Dim menu = MenuTerkunci()
                     Masuk(menu, "OPR", "SATU")
                     Assert.True(menu.TransaksiToolStripMenuItem.Enabled)
                     Assert.True(menu.DataIndukToolStripMenuItem.Enabled)
                     Assert.True(menu.LaporanToolStripMenuItem.Enabled)
                     Assert.False(menu.OperatorToolStripMenuItem.Enabled)
                     Assert.False(menu.mnIndikatorToolStripMenuItem.Enabled)
                     Assert.False(menu.EditAdminToolStripMenuItem.Enabled)
                     Assert.False(menu.HapusDataToolStripMenuItem.Enabled)
                     Assert.False(menu.TimbangManualToolStripMenuItem.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Login_SandiSalahDanKodeTakDikenalDitolak()
        Jalankan(Sub()
                     TambahOperator("ADM", "RAHASIA", "9")
                     Dim menu = MenuTerkunci()
                     Dim f = Masuk(menu, "ADM", "salah")
                     ' An empty password on the same form gives its own message, before any
                     ' lookup.
                     Isi(f.txtPasslog, "")
                     ' A second login form is used for the unknown code.
                     Masuk(menu, "SIAPA", "RAHASIA")
                     ' The filter drops any message beginning "Seluruh resiko". What remains must
                     ' be exactly the three rejections, in order.
                     Assert.Equal({"Password salah", "Password tidak boleh kosong", "Kode atau Password tidak ditemukan"},
                                  Pesan.Where(Function(p) Not p.StartsWith("Seluruh resiko")))
                     ' After three failures, the menu stays as locked as MenuTerkunci left it.
                     Assert.False(menu.TransaksiToolStripMenuItem.Enabled)
                     Assert.True(menu.LoginToolStripMenuItem.Enabled)
                 End Sub)
    End Sub

    ''' <summary>
    ''' With an empty TblOperator, any code and password enter emergency mode. This opens even the
    ''' Operator and indicator items.
    ''' </summary>
    <Fact>
    Public Sub Login_TanpaOperatorModeDarurat()
        Jalankan(Sub()
                     Dim menu = MenuTerkunci()
                     Masuk(menu, "X", "Y")
                     Assert.Equal("Database kosong! MODE DARURAT AKTIF", Pesan.Last())
                     Assert.True(menu.TransaksiToolStripMenuItem.Enabled)
                     Assert.True(menu.OperatorToolStripMenuItem.Enabled)
                     Assert.True(menu.mnIndikatorToolStripMenuItem.Enabled)
                     Assert.False(menu.LoginToolStripMenuItem.Enabled)
                 End Sub)
    End Sub

    ''' <summary>
    ''' txtAlter is tested alone: a wrong number and a non-number each give their own message.
    ''' </summary>
    <Fact>
    Public Sub Login_KodeAlternatifSalahDanBukanAngkaDitolak()
        Jalankan(Sub()
                     Dim menu = MenuTerkunci()
                     Dim f As New flogin With {.frmMenu = menu}
                     f.Show()
                     Isi(f.txtAlter, "1")
                     Isi(f.txtAlter, "abc")
                     ' Skip(1) leaves out the first recorded message, so only the answers to the
                     ' two entries are compared.
                     Assert.Equal({"Kode tidak cocok", "Input harus angka"}, Pesan.Skip(1))
                     ' A rejected code opens no admin item and leaves Login enabled.
                     Assert.False(menu.OperatorToolStripMenuItem.Enabled)
                     Assert.True(menu.LoginToolStripMenuItem.Enabled)
                 End Sub)
    End Sub
End Class
