Imports System.Data.SQLite
Imports System.Security.Cryptography
Imports System.Text

Public Class flogin
    Public waktuubah1 As Long
    Public frmMenu As fmainmenu
    Private conn As SQLiteConnection
    Private cmd As SQLiteCommand

    ' Path database relative terhadap startup path
    Dim dbpath As String = IO.Path.Combine(Application.StartupPath, "dbtimbang.sqlite")
    Function HashText(ByVal text As String) As String
        Using sha256 As SHA256 = SHA256.Create()
            Dim bytes = System.Text.Encoding.UTF8.GetBytes(text)
            Dim hash = sha256.ComputeHash(bytes)

            Dim sb As New System.Text.StringBuilder()
            For Each b In hash
                sb.Append(b.ToString("x2"))
            Next
            Return sb.ToString()
        End Using
    End Function


    Private Sub flogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        GroupBox1.Visible = False
        txtkodelog.Visible = False
        txtPasslog.Visible = False
        GroupBox2.Visible = False
        txtAlter.Visible = False
        waktu.Visible = False

        ' -----------------------------
        ' Konfirmasi awal
        ' -----------------------------

        Dim stsTanya As Short = MsgBox("Seluruh resiko dan tanggung jawab dibebankan pada pengguna aplikasi, progremer tidak bertanggung jawab dalam bentuk apapun. Jika setuju klik Yes",
                                   MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Konfirmasi")
        If stsTanya = MsgBoxResult.Yes Then
            GroupBox1.Visible = True
            txtkodelog.Visible = True
            txtPasslog.Visible = True
            GroupBox2.Visible = True
            txtAlter.Visible = True
            waktu.Visible = True

        Else
            Application.Exit()
        End If
        Me.Left = 450
        Me.Top = 180
        Me.Height = 390
        Me.Width = 370
        waktuubah1 = CLng(DateTime.Now.ToString("ddHHmm")) * 212 + 7777
        txtkodelog.Enabled = True
        txtPasslog.Enabled = False
        txtkodelog.Text = ""
        txtPasslog.Text = ""
        txtkodelog.Focus()
        waktu.Text = CLng(DateTime.Now.ToString("ddHHmm"))

    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        Const WM_NCLBUTTONDOWN As Integer = &HA1
        Const HTCAPTION As Integer = 2

        ' mencegah form digeser lewat title bar
        If m.Msg = WM_NCLBUTTONDOWN AndAlso m.WParam.ToInt32() = HTCAPTION Then
            Return
        End If

        MyBase.WndProc(m)
    End Sub
    Private Sub txtkodelog_KeyDown(sender As Object, e As KeyEventArgs) Handles txtkodelog.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True ' mencegah bunyi "ding"

            Dim kodeInput As String = txtkodelog.Text

            If kodeInput = "" Then
                MsgBox("Kode tidak boleh kosong")

                Exit Sub
            End If

            txtkodelog.Text = txtkodelog.Text.ToUpper
            'pindah fokus ke password
            txtkodelog.Enabled = False
            txtPasslog.Enabled = True
            txtPasslog.Focus()

        End If



    End Sub

    Private Sub txtPasslog_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPasslog.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True ' mencegah bunyi "ding"
            Dim kodeInput As String = txtPasslog.Text
            If kodeInput = "" Then
                MsgBox("Password tidak boleh kosong")
                Exit Sub
            End If

            txtPasslog.Text = txtPasslog.Text.ToUpper
            'jalankan fungsi login
            LoginProses()

        End If

    End Sub
    Public Sub LoginProses()

        If frmMenu Is Nothing Then
            MsgBox("Form utama belum terhubung!")
            Exit Sub
        End If

        conn = New SQLiteConnection("Data Source=" & dbpath)
        Dim reader As SQLiteDataReader = Nothing

        Try
            conn.Open()

            ' Cek apakah tabel Operator kosong
            Dim cekTabel As String = "SELECT COUNT(*) FROM TblOperator"
            Dim jumlahOperator As Integer
            Using cekCmd As New SQLiteCommand(cekTabel, conn)
                jumlahOperator = Convert.ToInt32(cekCmd.ExecuteScalar())
            End Using

            If jumlahOperator = 0 Then
                ' Mode darurat aktif
                MsgBox("Database kosong! MODE DARURAT AKTIF")
                ' Mode darurat aktifkan full akses
                frmMenu.TransaksiToolStripMenuItem.Enabled = True
                frmMenu.DataIndukToolStripMenuItem.Enabled = True
                frmMenu.LaporanToolStripMenuItem.Enabled = True
                frmMenu.SystemToolStripMenuItem.Enabled = True
                frmMenu.OperatorToolStripMenuItem.Enabled = True
                frmMenu.mnIndikatorToolStripMenuItem.Enabled = True

                frmMenu.LoginToolStripMenuItem.Enabled = False
                Me.Close()
                Exit Sub
            End If

            ' Login normal
            Dim sql As String = "SELECT fPassopr,fNamaopr,fLevelopr FROM TblOperator WHERE fKodeopr=@kode"
            cmd = New SQLiteCommand(sql, conn)
            cmd.Parameters.AddWithValue("@kode", txtkodelog.Text)

            reader = cmd.ExecuteReader()

            If reader.Read() Then
                frmMenu.VNamaoprtim = reader("fNamaopr").ToString()
                Dim storedPass As String = reader("fPassopr").ToString()
                Dim fLevel As String = reader("fLevelopr").ToString()

                ' membandingkan input login vs hash
                Dim inputPass As String = HashText(txtPasslog.Text)

                If inputPass = storedPass Then
                    MsgBox("Login berhasil")
                    ' Password cocok -> buka semua menu
                    frmMenu.TransaksiToolStripMenuItem.Enabled = True
                    frmMenu.DataIndukToolStripMenuItem.Enabled = True
                    frmMenu.LaporanToolStripMenuItem.Enabled = True
                    frmMenu.SystemToolStripMenuItem.Enabled = True
                    frmMenu.OperatorToolStripMenuItem.Enabled = True
                    frmMenu.EditAdminToolStripMenuItem.Enabled = True
                    frmMenu.HapusDataToolStripMenuItem.Enabled = True
                    frmMenu.TimbangManualToolStripMenuItem.Enabled = True


                    ' permission untuk level operator =1
                    If fLevel <> HashText("9") Then
                        If fLevel = HashText("1") Then
                            ' Level 1 -> buka hanya menu tertentu
                            frmMenu.OperatorToolStripMenuItem.Enabled = False
                            frmMenu.mnIndikatorToolStripMenuItem.Enabled = False

                            frmMenu.EditAdminToolStripMenuItem.Enabled = False
                            frmMenu.HapusDataToolStripMenuItem.Enabled = False
                            frmMenu.TimbangManualToolStripMenuItem.Enabled = False
                        End If
                    End If
                    frmMenu.LoginToolStripMenuItem.Enabled = False

                    Me.Close()
                Else
                    MsgBox("Password salah")
                    txtPasslog.Focus()
                End If
            Else
                MsgBox("Kode atau Password tidak ditemukan", MsgBoxStyle.Information, "DalbeLio")
                txtPasslog.Enabled = False
                txtPasslog.Text = ""
                txtkodelog.Enabled = True
                txtkodelog.Text = ""
                txtkodelog.Focus()
            End If

        Catch ex As Exception
            MsgBox("Error login: " & ex.Message)
        Finally
            ' Also on an error while the operator row is read.
            If reader IsNot Nothing Then reader.Close()
            If cmd IsNot Nothing Then cmd.Dispose()
            conn.Close()
        End Try
    End Sub
    Private Sub txtAlter_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAlter.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True

            Dim nilaiInput As Long
            If Long.TryParse(txtAlter.Text, nilaiInput) Then
                If nilaiInput = waktuubah1 Then

                    If frmMenu IsNot Nothing Then


                        frmMenu.DataIndukToolStripMenuItem.Enabled = True
                        frmMenu.OperatorToolStripMenuItem.Enabled = True
                        frmMenu.BarangToolStripMenuItem.Enabled = False
                        frmMenu.LoginToolStripMenuItem.Enabled = False

                        MsgBox("MODE DARURAT AKTIF", MsgBoxStyle.Information, "DalbeLio")
                        Me.Close()

                    Else
                        MsgBox("Form menu belum terhubung")
                    End If
                Else
                    MsgBox("Kode tidak cocok")
                End If
            Else
                MsgBox("Input harus angka")
            End If

        End If
    End Sub

End Class
