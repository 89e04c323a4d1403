' Checks at startup that the program runs on the machine it was licensed to, then opens the main
' menu to match. Load first reads the company and region details from the local SQLite file. It
' then hashes three machine identifiers into fields that both CekHardware and BuatSignature read,
' so those hashes must exist before any licence check runs. CekHardware compares the stored
' hashes, verifies a SHA-256 signature over the licence dates, guards against the clock being set
' back and returns a status code that picks the dialog to show.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Win32
Imports System.Data.SQLite


Public Class fmainmenu


    ''' <summary>
    ''' Company name and region parts, filled from the first row of TblLisensiku by
    ''' AmbilDataWilayah; they stay Nothing if the database file is missing or has no row.
    ''' </summary>
    Public vNamaPrs As String
    Public vDesa As String
    Public vKec As String
    Public vKab As String
    Public vProv As String
    Public VNamaoprtim As String

    ' Simpan hash agar tidak dihitung berulang
    Private hashvhdd As String
    Private hashcpu As String
    Private hashmobo As String

    ''' <summary>
    ''' All working menus start disabled and only Login is enabled, and only when the licence is
    ''' valid; every other outcome returns after its dialog and leaves the menus as set here.
    ''' </summary>
    Private Sub fmainmenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AmbilDataWilayah()

        Me.WindowState = FormWindowState.Maximized
        TransaksiToolStripMenuItem.Enabled = False
        DataIndukToolStripMenuItem.Enabled = False
        LaporanToolStripMenuItem.Enabled = False
        SystemToolStripMenuItem.Enabled = False
        LoginToolStripMenuItem.Enabled = False
        OperatorToolStripMenuItem.Enabled = False
        RegistrasiToolStripMenuItem.Visible = False
        TimbangManualToolStripMenuItem.Enabled = False
        KeluarToolStripMenuItem.Enabled = True

        '  Hitung hash sekali di awal
        hashvhdd = HashMD5(GetHDD().Trim())
        hashcpu = HashMD5(GetCpuID().Trim())
        hashmobo = HashMD5(GetMachineID().Trim())

        ' Status codes: 0 means no database, no licence row, an error or a hardware mismatch; 1 a
        ' valid licence; 2 an expired licence; 3 a broken signature or a clock set back. Codes 2
        ' and 3 both lead to the same reactivation dialog.
        Select Case CekHardware()
            Case 0
                RegistrasiToolStripMenuItem.Visible = True
                RegistrasiToolStripMenuItem.Enabled = True
                flisensi.ShowDialog()
                Return

            Case 1
                LoginToolStripMenuItem.Enabled = True
                ' BeginInvoke queues the login dialog so it opens after Load returns and the
                ' maximised menu is already on screen, rather than blocking inside Load.
                Me.BeginInvoke(New MethodInvoker(AddressOf TampilLogin))
                Exit Select

            Case 2
                fAktivasilagi.ShowDialog()
                Return

            Case 3
                fAktivasilagi.ShowDialog()
                Return
        End Select
    End Sub
    ''' <summary>
    ''' Both this and the Login menu item open a new login dialog and hand it this menu form through
    ''' frmMenu.
    ''' </summary>
    Private Sub TampilLogin()
        Dim f = New flogin() With {.frmMenu = Me}
        f.ShowDialog()
    End Sub
    Private Sub LoginToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoginToolStripMenuItem.Click
        Dim frmLogin = New flogin With {.frmMenu = Me}
        frmLogin.ShowDialog()
    End Sub
    ''' <summary>
    ''' Reads only the first licence row and checks it in a fixed order: hardware hashes, then
    ''' signature, then clock, then expiry, so each later check is reached only when the earlier
    ''' ones pass.
    ''' </summary>
    Public Function CekHardware() As Integer

        Try
            Dim dbPath As String =
                Path.Combine(Application.StartupPath, "dbtimbang.sqlite")

            If Not File.Exists(dbPath) Then
                MsgBox("Database tidak ditemukan", vbCritical)
                Return 0
            End If

            Using conn As New SQLiteConnection("Data Source=" & dbPath)
                conn.Open()

                Dim sql = "SELECT fhdd,fcpuid,fmachineid,ftanggal,fLastRun,fSignature FROM TblLisensiku LIMIT 1"

                Using cmd As New SQLiteCommand(sql, conn)
                    Using dr = cmd.ExecuteReader()

                        ' With no row, the reader block is left and the function falls through to
                        ' the final Return 0, the same result as an unregistered machine.
                        If dr.Read() Then
                            ' Each stored hash is compared with the hash computed in Load from the
                            ' trimmed identifier; any single difference gives 0 and opens
                            ' registration.
                            Dim hashdbhdd = dr("fhdd").ToString().Trim()
                            Dim hashdbcpu = dr("fcpuid").ToString().Trim()
                            Dim hashdbmobo = dr("fmachineid").ToString().Trim()

                            ' Cek hardware
                            If hashdbhdd <> hashvhdd Or
                           hashdbcpu <> hashcpu Or
                           hashdbmobo <> hashmobo Then
                                Return 0
                            End If

                            ' ===== CEK SIGNATURE =====
                            Dim tglDB = dr("ftanggal").ToString().Trim()
                            Dim lastRunDB = dr("fLastRun").ToString().Trim()
                            Dim signatureDB = dr("fSignature").ToString().Trim()

                            ' The signature is recomputed from the current hardware hashes plus
                            ' both stored date strings, so editing either date without recomputing
                            ' the signature gives a mismatch and code 3.
                            Dim signatureHitung = BuatSignature(tglDB, lastRunDB)

                            If signatureDB <> signatureHitung Then
                                MsgBox("Data lisensi telah dimodifikasi.", vbCritical)
                                Return 3
                            End If
                            ' ===== ANTI MUNDUR =====
                            Dim tanggalLisensi As Date = CDate(tglDB)
                            Dim lastRun As Date = CDate(lastRunDB)
                            Dim hariIni As Date = Date.Today

                            ' fLastRun holds the latest day the program was started; a current
                            ' date earlier than it means the system clock was moved back.
                            If hariIni < lastRun Then
                                MsgBox("Tanggal komputer terdeteksi dimundurkan." & vbCrLf &
                                   "Silakan kembalikan tanggal yang benar.",
                                   vbCritical)
                                Return 3
                            End If

                            ' When the day has moved forward, fLastRun is advanced to today and
                            ' the signature is rebuilt over the new value, so the row still
                            ' verifies on the next start; on the same day nothing is written.
                            If hariIni > lastRun Then
                                Dim newLastRun = hariIni.ToString("dd/MM/yyyy")
                                Dim newSig = BuatSignature(tglDB, newLastRun)
                                Using cmdUpd As New SQLiteCommand(
                                "UPDATE TblLisensiku SET fLastRun=@tgl, fSignature=@sig", conn)

                                    cmdUpd.Parameters.AddWithValue("@tgl", newLastRun)
                                    cmdUpd.Parameters.AddWithValue("@sig", newSig)
                                    cmdUpd.ExecuteNonQuery()

                                End Using
                            End If
                            ' The licence date is the last valid day: on that day the result is
                            ' still 1, and from the next day it is 2.
                            If Date.Today <= tanggalLisensi Then
                                Return 1
                            Else
                                Return 2
                            End If

                        End If

                    End Using
                End Using
            End Using

        Catch ex As Exception
            ' Any failure, such as a missing table or a date text that CDate cannot parse, is
            ' reported here and ends in the final Return 0.
            MsgBox("Error cek lisensi : " & ex.Message, vbApplicationModal)
        End Try

        Return 0

    End Function
    Public Function GetCpuID() As String
        Try
            Dim reg = Registry.LocalMachine.OpenSubKey(
            "HARDWARE\DESCRIPTION\System\CentralProcessor\0")

            If reg IsNot Nothing Then
                ' Without ProcessorNameString the fingerprint falls back to the processor count,
                ' the same value that flisensi and fAktivasilagi store and sign.
                Return reg.GetValue("ProcessorNameString").ToString.Trim
            End If
        Catch
        End Try

        Return Environment.ProcessorCount.ToString()
    End Function

    ''' <summary>
    ''' Reads the Windows MachineGuid; if the key or value cannot be read the result is an empty
    ''' string, which still hashes to a fixed MD5 value.
    ''' </summary>
    Public Function GetMachineID() As String
        Try
            Dim reg = Registry.LocalMachine.OpenSubKey(
            "SOFTWARE\Microsoft\Cryptography")

            If reg IsNot Nothing Then
                Return reg.GetValue("MachineGuid").ToString.Trim
            End If
        Catch
        End Try

        Return ""
    End Function
    ''' <summary>
    ''' Combines the volume label and total size of drive C; for example, an unlabelled drive yields
    ''' "_" followed by its size in bytes, so relabelling or resizing the drive changes the
    ''' fingerprint.
    ''' </summary>
    Public Function GetHDD() As String
        Try
            Dim d As New DriveInfo("C")
            Return d.VolumeLabel & "_" & d.TotalSize.ToString
        Catch
        End Try

        Return ""
    End Function
    ''' <summary>
    ''' Returns the 16-byte MD5 digest as 32 lowercase hex characters; ASCII encoding turns each
    ''' non-ASCII character into '?', so inputs that differ only in such characters hash alike.
    ''' </summary>
    Public Function HashMD5(input As String) As String

        Dim md5Hasher = MD5.Create()
        Dim bytes = Encoding.ASCII.GetBytes(input)
        Dim hash = md5Hasher.ComputeHash(bytes)

        Dim sb As New StringBuilder
        For Each b In hash
            sb.Append(b.ToString("x2"))
        Next

        Return sb.ToString
    End Function
    ''' <summary>
    ''' Same hex conversion as HashMD5, but with UTF-8 input and a 32-byte digest, giving 64
    ''' lowercase hex characters.
    ''' </summary>
    Public Function HashSHA256(input As String) As String
        Dim sha As SHA256 = SHA256.Create()
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(input)
        Dim hash As Byte() = sha.ComputeHash(bytes)

        Dim sb As New StringBuilder()
        For Each b In hash
            sb.Append(b.ToString("x2"))
        Next

        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Concatenates the three hardware hashes, the licence date, the last-run date and a fixed
    ''' suffix, so the result depends on the fields set in Load and differs if it is called before
    ''' they are set.
    ''' </summary>
    Public Function BuatSignature(tgl As String, lastRun As String) As String
        Dim s = hashvhdd & hashcpu & hashmobo & tgl & lastRun & "DALBELIO_2026"
        Return HashSHA256(s)
    End Function
    Private Sub OperatorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OperatorToolStripMenuItem.Click
        Dataoperator.Show()
    End Sub

    Private Sub KeluarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KeluarToolStripMenuItem.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Opens the licensing form non-modally, unlike Load, which shows it as a modal dialog.
    ''' </summary>
    Private Sub RegistrasiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistrasiToolStripMenuItem.Click
        flisensi.Show()
    End Sub

    Private Sub DataIndukToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataIndukToolStripMenuItem.Click

    End Sub

    Private Sub BarangToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BarangToolStripMenuItem.Click
        findukbarang.Show()
    End Sub

    Private Sub mnIndikatorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnIndikatorToolStripMenuItem.Click
        fIndikator.Show()
    End Sub

    Private Sub TransaksiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TransaksiToolStripMenuItem.Click
        fTimbang.Show()
    End Sub
    ''' <summary>
    ''' Loads the company name and region parts from the same licence row; a missing file leaves the
    ''' fields unset without a message, while other errors are shown in a message box.
    ''' </summary>
    Public Sub AmbilDataWilayah()
        Try
            Dim dbPath As String =
                Path.Combine(Application.StartupPath, "dbtimbang.sqlite")

            If Not File.Exists(dbPath) Then
                Exit Sub
            End If

            Using conn As New SQLiteConnection("Data Source=" & dbPath)
                conn.Open()

                Dim sql = "SELECT fNamaPrs,fDesaPrs,fKecamatanPrs,fKabupatenPrs,fProvinsiPrs,ftanggal FROM TblLisensiku LIMIT 1"

                Using cmd As New SQLiteCommand(sql, conn)
                    Using dr = cmd.ExecuteReader()

                        ' Only the first row is read, matching the LIMIT 1 query; ftanggal is
                        ' selected but not used here.
                        If dr.Read Then
                            vNamaPrs = dr("fNamaPrs").ToString().Trim()
                            vDesa = dr("fDesaPrs").ToString().Trim()
                            vKec = dr("fKecamatanPrs").ToString().Trim()
                            vKab = dr("fKabupatenPrs").ToString().Trim()
                            vProv = dr("fProvinsiPrs").ToString().Trim()
                        End If

                    End Using
                End Using
            End Using

        Catch ex As Exception
            MsgBox("Gagal ambil data wilayah: " & ex.Message, vbApplicationModal)
        End Try

    End Sub
    Private Sub LaporanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LaporanToolStripMenuItem.Click
        flaporan.Show()
    End Sub

    Private Sub EditAdminToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditAdminToolStripMenuItem.Click
        fEditTimbangAdmin.Show()
    End Sub

    Private Sub EditOperatorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditOperatorToolStripMenuItem.Click
        ' The operator edit item opens the same admin edit form as the EditAdmin item.
        fEditTimbangAdmin.Show()
    End Sub

    Private Sub HapusDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HapusDataToolStripMenuItem.Click
        fHapusTransaksi.Show()
    End Sub

    Private Sub TimbangManualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TimbangManualToolStripMenuItem.Click
        Manual.Show()
    End Sub
End Class
