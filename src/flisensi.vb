Imports System.Data.SQLite
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Win32
''' <summary>
''' Registers the current computer in a local SQLite licence table and then collects five text
''' fields into the same row. On load, the form reads three hardware identifiers into hidden boxes
''' and derives a numeric unlock value from the clock. Typing that value into Masuk and pressing
''' Enter replaces the table contents with MD5 hashes of those identifiers. Each Enter then disables
''' one box and reveals the next: txtNamaPrs, txtDesaPrs, txtKecamatanPrs, txtKabupatenPrs,
''' txtProvinsiPrs. Confirming the last box calls SimpanData, which stores the fields, two dates and
''' a SHA-256 signature built by BuatSignature.
''' </summary>
Public Class flisensi
    ''' <summary>
    ''' Unlock value that Masuk must match. It is computed once in the Load handler, so the clock
    ''' moving on while the form is open does not change it.
    ''' </summary>
    Public waktuubah1 As Long
    ''' <summary>
    ''' Database file beside the executable, opened by both the registration handler and SimpanData.
    ''' </summary>
    Private dbpath As String = Path.Combine(Application.StartupPath, "dbtimbang.sqlite")

    ''' <summary>
    ''' Hides the five entry boxes so they only appear one by one after a successful registration.
    ''' </summary>
    Public Sub SetAwal()
        txtNamaPrs.Visible = False
        txtDesaPrs.Visible = False
        txtKecamatanPrs.Visible = False
        txtKabupatenPrs.Visible = False
        txtProvinsiPrs.Visible = False
    End Sub
    ''' <summary>
    ''' Reads the processor name for CPU 0 from the registry, trimmed. If the key or value is absent
    ''' or reading throws, it returns the logical processor count as text, e.g. "8".
    ''' </summary>
    Public Function GetCpuID() As String
        Try
            Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey("HARDWARE\DESCRIPTION\System\CentralProcessor\0")
            If key IsNot Nothing Then
                Dim value = key.GetValue("ProcessorNameString")
                If value IsNot Nothing Then
                    Return value.ToString().Trim()
                End If
            End If
        Catch
        End Try

        Return Environment.ProcessorCount.ToString()
    End Function
    ''' <summary>
    ''' Returns the trimmed MachineGuid registry value, or "" if it is absent or unreadable.
    ''' </summary>
    Public Function GetMachineID() As String
        Try
            Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Cryptography")
            If key IsNot Nothing Then
                Dim value = key.GetValue("MachineGuid")
                If value IsNot Nothing Then
                    Return value.ToString().Trim()
                End If
            End If
        Catch
        End Try

        Return ""
    End Function
    ''' <summary>
    ''' Joins drive C's volume label and total size in bytes, e.g. label "DATA" and 256060514304
    ''' bytes give "DATA_256060514304". Any exception, such as a drive that is not ready, yields "".
    ''' </summary>
    Public Function GetHDD() As String
        Try
            Dim drive As New DriveInfo("C")
            Return drive.VolumeLabel & "_" & drive.TotalSize.ToString()
        Catch
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Produces 32 lowercase hex characters from the MD5 of the input's ASCII bytes. Non-ASCII
    ''' characters become '?' before hashing, so inputs differing only there hash alike.
    ''' </summary>
    Public Function HashMD5(input As String) As String
        Dim md5 As MD5 = MD5.Create()
        Dim data As Byte() = Encoding.ASCII.GetBytes(input)
        Dim hash As Byte() = md5.ComputeHash(data)

        Dim sb As New StringBuilder()
        For i As Integer = 0 To hash.Length - 1
            sb.Append(hash(i).ToString("x2"))
        Next

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Uses the same lowercase hex scheme over UTF-8 bytes, giving 64 characters.
    ''' </summary>
    Public Function HashSHA256(input As String) As String
        Dim sha256 As SHA256 = SHA256.Create()

        Dim data As Byte() = Encoding.UTF8.GetBytes(input)
        Dim hash As Byte() = sha256.ComputeHash(data)

        Dim sb As New System.Text.StringBuilder()
        For Each b As Byte In hash
            sb.Append(b.ToString("x2"))
        Next

        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Reads the identifiers live, concatenates their three MD5 hashes with both date strings and a
    ''' fixed suffix, then applies SHA-256. Reproducing the signature needs the same order, trimming
    ''' and date strings, and any change in a hardware reading changes the result.
    ''' </summary>
    Public Function BuatSignature(tgl As String, lastRun As String) As String

        Dim hdd = HashMD5(GetHDD().Trim())
        Dim cpu = HashMD5(GetCpuID().Trim())
        Dim machine = HashMD5(GetMachineID().Trim())

        Dim data As String =
            hdd & cpu & machine &
            tgl &
            lastRun &
            "DALBELIO_2026"

        Return HashSHA256(data)
    End Function
    Private Sub flisensi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Top = 100
        Me.Left = 50
        Me.Width = 1000
        Me.Height = 500
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False

        ' The identifiers are captured here once; registration later hashes these copies instead
        ' of reading the hardware again.
        txthdd.Text = GetHDD()
        txtcpu.Text = GetCpuID()
        txtmachine.Text = GetMachineID()

        txtcpu.Visible = False
        txthdd.Visible = False
        txtmachine.Visible = False

        Waktu.Enabled = False
        ' Worked example: at 14:30:05, HHmmss is 143005, times 73 gives 10439365 shown in Waktu.
        ' Then 10439365*383+7897777 = 4006174572. The largest code, 235959*73 = 17225007, fits an
        ' Integer, but the final value does not, so it is computed as Long.
        Dim kode As Integer = CInt(DateTime.Now.ToString("HHmmss")) * 73
        Waktu.Text = kode.ToString()
        waktuubah1 = CLng(Waktu.Text) * 383 + 7897777
        SetAwal()
    End Sub
    ''' <summary>
    ''' Acts only on Enter. The text must parse as a Long and equal waktuubah1, otherwise one of two
    ''' failure messages is shown.
    ''' </summary>
    Private Sub Masuk_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Masuk.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            Dim cek As Long

            If Long.TryParse(Masuk.Text, cek) Then
                If cek = waktuubah1 Then
                    Try
                        ' Stops before any write if the database file is absent, instead of
                        ' letting SQLite open a path that does not exist.
                        If Not File.Exists(dbpath) Then
                            MsgBox("Database tidak ditemukan")
                            Exit Sub
                        End If
                        ' Hashes the same trimmed strings that BuatSignature later hashes from
                        ' live readings, so the stored hashes and the signature agree only while
                        ' the hardware reads the same.
                        Dim hddHash = HashMD5(txthdd.Text.Trim())
                        Dim cpuHash = HashMD5(txtcpu.Text.Trim())
                        Dim machineHash = HashMD5(txtmachine.Text.Trim())
                        Using conn As New SQLiteConnection("Data Source=" & dbpath)
                            conn.Open()

                            ' Emptying the table first leaves exactly one row after the insert,
                            ' which the WHERE-less UPDATE in SimpanData relies on.
                            Dim delCmd As New SQLiteCommand("DELETE FROM TblLisensiku", conn)
                            delCmd.ExecuteNonQuery()

                            Dim sql As String =
                            "INSERT INTO TblLisensiku (fhdd,fcpuid,fmachineid) VALUES (@hdd,@cpu,@machine)"

                            Using cmd As New SQLiteCommand(sql, conn)
                                cmd.Parameters.AddWithValue("@hdd", hddHash)
                                cmd.Parameters.AddWithValue("@cpu", cpuHash)
                                cmd.Parameters.AddWithValue("@machine", machineHash)

                                cmd.ExecuteNonQuery()
                            End Using

                        End Using
                        MsgBox("Registrasi berhasil")

                        ' On success, the first entry box opens and Masuk is locked, so
                        ' registration cannot be repeated from this form.
                        txtNamaPrs.Visible = True
                        txtNamaPrs.Enabled = True
                        txtNamaPrs.Text = ""
                        txtNamaPrs.Focus()
                        Masuk.Enabled = False
                    Catch ex As Exception
                        MsgBox("Gagal menyimpan lisensi: " & ex.Message)
                    End Try
                Else
                    MsgBox("Registrasi gagal")
                End If
            Else
                MsgBox("Nilai tidak valid")
            End If

            ' Marks Enter as handled so the key is not passed on as input to Masuk.
            e.Handled = True
        End If
    End Sub
    Private Sub txtNamaPrs_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNamaPrs.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Only this field is upper-cased; the other four are saved as typed.
            txtNamaPrs.Text = txtNamaPrs.Text.ToUpper()
            txtNamaPrs.Enabled = False
            txtDesaPrs.Visible = True
            txtDesaPrs.Enabled = True
            txtDesaPrs.Focus()
            e.SuppressKeyPress = True
        End If
    End Sub
    Private Sub txtKecamatanPrs_KeyDown(sender As Object, e As KeyEventArgs) Handles txtKecamatanPrs.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKecamatanPrs.Enabled = False
            txtKabupatenPrs.Visible = True
            txtKabupatenPrs.Enabled = True
            txtKabupatenPrs.Focus()
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub txtKabupatenPrs_KeyDown(sender As Object, e As KeyEventArgs) Handles txtKabupatenPrs.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKabupatenPrs.Enabled = False
            txtProvinsiPrs.Visible = True
            txtProvinsiPrs.Enabled = True
            txtProvinsiPrs.Focus()
            e.SuppressKeyPress = True
        End If
    End Sub
    Private Sub txtProvinsiPrs_KeyDown(sender As Object, e As KeyEventArgs) Handles txtProvinsiPrs.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim result As DialogResult = MessageBox.Show(
                "Apakah data sudah benar...?",
                "DalbeLio",
                MessageBoxButtons.YesNo,
                MessageBoxIcon.Question
            )

            If result = DialogResult.Yes Then
                SimpanData()
            ElseIf result = DialogResult.No Then
                ' Choosing No sends focus back to txtNamaPrs with the other boxes still disabled.
                ' The Enter chain then re-enables them one at a time.
                txtProvinsiPrs.Enabled = False
                txtNamaPrs.Enabled = True
                txtNamaPrs.Focus()
            End If

            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' The UPDATE has no WHERE, so it writes every row of TblLisensiku, which after registration is
    ''' the single inserted one.
    ''' </summary>
    Public Sub SimpanData()
        Try
            Using conn As New SQLiteConnection("Data Source=" & dbpath)
                conn.Open()

                Dim sql As String = "
                UPDATE TblLisensiku SET 
                fNamaPrs=@np,
                fDesaPrs=@dp,
                fKecamatanPrs=@kp,
                fKabupatenPrs=@kab,
                fProvinsiPrs=@prov,
                ftanggal=@p1,
                fLastRun=@lastRun,
                fSignature=@sig
                "

                Using cmd As New SQLiteCommand(sql, conn)
                    ' ftanggal gets today plus seven days and fLastRun gets today, both as
                    ' dd/MM/yyyy. The same two strings feed BuatSignature, so the stored dates and
                    ' the signature match.
                    Dim tgl7 = DateTime.Today.AddDays(7).ToString("dd/MM/yyyy")
                    Dim lastRun = DateTime.Today.ToString("dd/MM/yyyy")
                    cmd.Parameters.AddWithValue("@np", txtNamaPrs.Text)
                    cmd.Parameters.AddWithValue("@dp", txtDesaPrs.Text)
                    cmd.Parameters.AddWithValue("@kp", txtKecamatanPrs.Text)
                    cmd.Parameters.AddWithValue("@kab", txtKabupatenPrs.Text)
                    cmd.Parameters.AddWithValue("@prov", txtProvinsiPrs.Text)
                    cmd.Parameters.AddWithValue("@p1", tgl7)
                    cmd.Parameters.AddWithValue("@lastRun", lastRun)
                    cmd.Parameters.AddWithValue("@sig", BuatSignature(tgl7, lastRun))

                    cmd.ExecuteNonQuery()
                End Using
            End Using
            MsgBox("Data berhasil disimpan")
            ' Locks the last box after a successful save. A failure leaves it enabled so Enter can
            ' retry.
            txtProvinsiPrs.Enabled = False
        Catch ex As Exception
            MsgBox("Gagal simpan: " & ex.Message)
        End Try
    End Sub
    Private Sub txtDesaPrs_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDesaPrs.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Advances from txtDesaPrs to txtKecamatanPrs in the same way as the other Enter
            ' handlers.
            txtDesaPrs.Enabled = False
            txtKecamatanPrs.Visible = True
            txtKecamatanPrs.Enabled = True
            txtKecamatanPrs.Focus()
        End If
    End Sub

End Class
