Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports System.Data.SQLite
Imports System.Security.Cryptography

''' <summary>
''' A license-renewal form that checks a time-based code and then writes a new expiry date to the
''' local SQLite database. Choosing a package checkbox runs PilihPaket. PilihPaket regenerates the
''' displayed time value and the expected code in waktuubah1, and enables the Masuk input. Pressing
''' Enter in Masuk compares the typed number with waktuubah1. On a match, the form computes the
''' expiry and last-run dates, signs them with a hash of machine identifiers, and updates
''' TblLisensiku. Afterwards it resets the checkboxes, which in turn regenerates the code.
''' </summary>
Public Class fAktivasilagi

    ''' <summary>
    ''' Holds the only code Masuk_KeyPress accepts; every BuatKodeWaktu call overwrites it, so only
    ''' the value derived from the latest displayed time matches.
    ''' </summary>
    Public waktuubah1 As Long


    ''' <summary>
    ''' The database is expected next to the executable, not in a user data folder.
    ''' </summary>
    Private dbpath As String = Path.Combine(Application.StartupPath, "dbtimbang.sqlite")

    ''' <summary>
    ''' Reads the name of the first processor from the registry; if the key or value is missing or
    ''' reading throws, it returns the processor count as text instead.
    ''' </summary>
    Public Function GetCpuID() As String
        Try
            ' Ambil nama prosesor dari registry
            Dim regKey = Registry.LocalMachine.OpenSubKey("HARDWARE\DESCRIPTION\System\CentralProcessor\0")
            If regKey IsNot Nothing Then
                Dim value = regKey.GetValue("ProcessorNameString")
                If value IsNot Nothing Then
                    Return value.ToString().Trim()
                End If
            End If
        Catch
        End Try

        ' fallback minimal
        Return Environment.ProcessorCount.ToString()
    End Function

    ''' <summary>
    ''' Returns the registry machine GUID, or an empty string if it can't be read, which still
    ''' hashes to a fixed MD5 in BuatSignature.
    ''' </summary>
    Public Function GetMachineID() As String
        Try
            Dim regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Cryptography")
            If regKey IsNot Nothing Then
                Dim value = regKey.GetValue("MachineGuid")
                If value IsNot Nothing Then
                    Return value.ToString().Trim()
                End If
            End If
        Catch
        End Try

        ' fallback kosong
        Return ""
    End Function

    ''' <summary>
    ''' Combines the C: volume label with its total size in bytes; any failure, such as an unready
    ''' drive, yields an empty string.
    ''' </summary>
    Public Function GetHDD() As String
        Try
            Dim drive As New DriveInfo("C")
            Return drive.VolumeLabel & "_" & drive.TotalSize.ToString()
        Catch
        End Try
        Return ""  ' fallback
    End Function

    Public Function HashMD5(ByVal input As String) As String
        Dim md5Hasher As MD5 = MD5.Create()
        ' ASCII encoding turns non-ASCII characters into '?', so different non-ASCII inputs can
        ' hash alike.
        Dim inputBytes As Byte() = Encoding.ASCII.GetBytes(input)
        Dim hashBytes As Byte() = md5Hasher.ComputeHash(inputBytes)

        Dim sb As New StringBuilder()
        ' Lowercase two-digit hex per byte gives a 32-character result.
        For i As Integer = 0 To hashBytes.Length - 1
            sb.Append(hashBytes(i).ToString("x2"))
        Next
        Return sb.ToString()
    End Function

    Public Function HashSHA256(ByVal input As String) As String
        Dim sha256Hasher As SHA256 = SHA256.Create()
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(input)
        Dim hash As Byte() = sha256Hasher.ComputeHash(bytes)

        ' Ubah ke string hex
        Dim builder As New StringBuilder()
        ' Produces 64 lowercase hex characters.
        For Each b As Byte In hash
            builder.Append(b.ToString("x2"))
        Next

        Return builder.ToString()
    End Function

    ' Membuat kode waktu aktivasi berdasarkan jam, menit, detik dan milidetik saat ini
    Public Sub BuatKodeWaktu()
        Dim waktusaiki As Long
        ' The HHmmssfff digits are parsed as a number, so a leading zero is dropped: 09:30:15.123
        ' becomes 93015123; the largest value is 235959999.
        waktusaiki = CLng(DateTime.Now.ToString("HHmmssfff"))
        Waktu.Text = waktusaiki.ToString()


        ' Example: a shown value of 143015123 gives 143015123 * 383 + 7897777 = 54782689886, which
        ' Long holds without overflow.
        waktuubah1 = waktusaiki * 383 + 7897777
    End Sub


    ''' <summary>
    ''' Fields are concatenated with no separators in a fixed order: disk, CPU, GUID, expiry, last
    ''' run, then the constant. Any check of fSignature must rebuild the same string from the same
    ''' date strings.
    ''' </summary>
    Public Function BuatSignature(ByVal tgl As String, ByVal lastRun As String) As String
        Dim hddhash As String = HashMD5(GetHDD().Trim())
        Dim cpuhash As String = HashMD5(GetCpuID().Trim())
        Dim guidhash As String = HashMD5(GetMachineID().Trim())

        ' Gabungkan fingerprint + tanggal kedaluwarsa + tanggal hari ini
        Dim rawSignature As String = hddhash & cpuhash & guidhash & tgl & lastRun & "DALBELIO_2026"

        ' Hash ulang pakai SHA256
        Return HashSHA256(rawSignature)
    End Function


    Private Sub faktivasilagi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Top = 100
        Me.Left = 50
        Me.Width = 1000
        Me.Height = 500
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False

        ' Both boxes stay disabled until a package is chosen; Waktu is display-only.
        Waktu.Enabled = False
        Masuk.Enabled = False


        CheckBox1bulan.Checked = False
        CheckBox3bulan.Checked = False
        CheckBox6bulan.Checked = False
        CheckBox1tahun.Checked = False
    End Sub

    ''' <summary>
    ''' Each box stays enabled only while none of the other three is checked, so at most one package
    ''' can be picked. Masuk is enabled only while one is checked. Each BuatKodeWaktu call replaces
    ''' the previous value, so only the last one counts.
    ''' </summary>
    Public Sub PilihPaket()
        BuatKodeWaktu()
        CheckBox1bulan.Enabled = Not (CheckBox3bulan.Checked Or CheckBox6bulan.Checked Or CheckBox1tahun.Checked)
        BuatKodeWaktu()
        CheckBox3bulan.Enabled = Not (CheckBox1bulan.Checked Or CheckBox6bulan.Checked Or CheckBox1tahun.Checked)
        BuatKodeWaktu()
        CheckBox6bulan.Enabled = Not (CheckBox1bulan.Checked Or CheckBox3bulan.Checked Or CheckBox1tahun.Checked)
        CheckBox1tahun.Enabled = Not (CheckBox1bulan.Checked Or CheckBox3bulan.Checked Or CheckBox6bulan.Checked)
        BuatKodeWaktu()
        Masuk.Enabled = CheckBox1bulan.Checked Or CheckBox3bulan.Checked Or CheckBox6bulan.Checked Or CheckBox1tahun.Checked
    End Sub
    ''' <summary>
    ''' Each handler also fires when code changes Checked, for example during the resets below,
    ''' which regenerates the code.
    ''' </summary>
    Private Sub CheckBox1bulan_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1bulan.CheckedChanged
        Call PilihPaket()
    End Sub

    Private Sub CheckBox3bulan_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3bulan.CheckedChanged
        Call PilihPaket()
    End Sub

    Private Sub CheckBox6bulan_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6bulan.CheckedChanged
        Call PilihPaket()
    End Sub

    Private Sub CheckBox1tahun_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1tahun.CheckedChanged
        Call PilihPaket()
    End Sub

    ''' <summary>
    ''' Unchecking the boxes triggers PilihPaket, which writes a fresh time into Waktu; clearing
    ''' Waktu afterwards hides it, but waktuubah1 keeps that last value.
    ''' </summary>
    Private Sub ButtonBatal_Click(sender As Object, e As EventArgs) Handles ButtonBatal.Click
        CheckBox1bulan.Checked = False
        CheckBox3bulan.Checked = False
        CheckBox6bulan.Checked = False
        CheckBox1tahun.Checked = False
        CheckBox1bulan.Enabled = True
        CheckBox3bulan.Enabled = True
        CheckBox6bulan.Enabled = True
        CheckBox1tahun.Enabled = True
        Masuk.Clear()
        Masuk.Enabled = False
        Waktu.Text = ""
    End Sub

    Private Sub Masuk_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Masuk.KeyPress
        If e.KeyChar = Chr(13) Then ' tekan Enter
            Dim kodeInput As Long
            ' Non-numeric or out-of-range input fails TryParse and is reported as invalid rather
            ' than wrong.
            If Long.TryParse(Masuk.Text, kodeInput) Then
                Dim waktukodemasuk As Long
                waktukodemasuk = waktuubah1
                If kodeInput = waktukodemasuk Then
                    Try
                        ' cek file database ada
                        If Not File.Exists(dbpath) Then
                            MsgBox("Database tidak ditemukan")
                            Exit Sub
                        End If

                        Dim masaAktif As Integer = 0

                        ' A one-year package maps to 360 days, not 365.
                        If CheckBox1bulan.Checked Then
                            masaAktif = 0
                            masaAktif = 30
                        ElseIf CheckBox3bulan.Checked Then
                            masaAktif = 0
                            masaAktif = 90
                        ElseIf CheckBox6bulan.Checked Then
                            masaAktif = 0
                            masaAktif = 180
                        ElseIf CheckBox1tahun.Checked Then
                            masaAktif = 0
                            masaAktif = 360
                        Else
                            ' Reached only if no box is checked, which the Masuk enabling in
                            ' PilihPaket normally prevents.
                            MsgBox("Silakan pilih masa aktivasi.")
                            Exit Sub
                        End If

                        'simpan tanggal lisensi aktif
                        Dim tanggalAktif As String
                        ' "/" in the format is replaced by the current culture's date separator,
                        ' so the stored text depends on system settings.
                        tanggalAktif = DateTime.Today.AddDays(masaAktif).ToString("dd/MM/yyyy")

                        'simpan tanggal akses terakhir
                        Dim tglAksesTerakhir As String

                        tglAksesTerakhir = DateTime.Today.ToString("dd/MM/yyyy")


                        Using conn As New SQLiteConnection("Data Source=" & dbpath)
                            conn.Open()


                            ' With no WHERE clause every row is updated; an empty table updates
                            ' nothing and raises no error.
                            Dim sqlupdate As String =
                             "UPDATE TblLisensiku SET ftanggal=@tgl,fLastRun=@lastRun,fSignature=@sig"
                            Using cmdupda As New SQLiteCommand(sqlupdate, conn)
                                cmdupda.Parameters.AddWithValue("@tgl", tanggalAktif)
                                cmdupda.Parameters.AddWithValue("@lastRun", tglAksesTerakhir)
                                ' The signature uses exactly the strings being stored, tying these
                                ' dates to this machine's identifiers.
                                cmdupda.Parameters.AddWithValue("@sig", BuatSignature(tanggalAktif, tglAksesTerakhir))
                                cmdupda.ExecuteNonQuery()
                            End Using

                        End Using


                        MsgBox("Perpanjangan lisensi berhasil.")

                        ' Unchecking fires PilihPaket, which shows a new time and replaces
                        ' waktuubah1, so the code just used no longer matches.
                        CheckBox1bulan.Checked = False
                        CheckBox3bulan.Checked = False
                        CheckBox6bulan.Checked = False
                        CheckBox1tahun.Checked = False
                        CheckBox1bulan.Enabled = True
                        CheckBox3bulan.Enabled = True
                        CheckBox6bulan.Enabled = True
                        CheckBox1tahun.Enabled = True
                        Masuk.Clear()
                        Masuk.Enabled = False
                    Catch ex As Exception
                        ' Any failure from opening, updating or hashing is shown with its message,
                        ' and the checkboxes are left as they were.
                        MsgBox("Gagal memperpanjang lisensi : " & ex.Message)
                    End Try
                Else
                    MsgBox("Kode aktivasi salah.")
                End If
            Else
                MsgBox("Kode aktivasi tidak valid.")
            End If

            ' supaya huruf Enter tidak ikut masuk ke TextBox
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Closes only this form; nothing is saved here.
    ''' </summary>
    Private Sub ButtonKeluar_Click(sender As Object, e As EventArgs) Handles ButtonKeluar.Click
        Me.Close()

    End Sub
End Class
