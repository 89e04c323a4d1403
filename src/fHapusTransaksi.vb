' Deletes weighing records from the TblTimbang table of an SQLite file in the program's startup
' folder, either those in a date range or all of them. The radio buttons choose the mode through
' pilihKelompok, which sets which date boxes and buttons are enabled. In range mode the steps must
' run in order: Enter on a valid start date unlocks the end date, and Enter on a valid end date
' unlocks the range delete. Each delete opens its own connection and shows its result or error in
' a message box.
Imports System.Data.SQLite
Imports System.Globalization
Imports System.IO

Public Class fHapusTransaksi

    Dim dbpath As String = Path.Combine(Application.StartupPath, "dbtimbang.sqlite")
    Dim connectionString As String = "Data Source=" & dbpath

    Private Sub fHapusTransaksi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call pilihKelompok()
        ' Both boxes start with today's date in the dd-MM-yyyy form that the Enter handlers and
        ' the range delete parse.
        tTanggalTim1.Text = DateTime.Now.ToString("dd-MM-yyyy", CultureInfo.InvariantCulture)
        tTanggalTim2.Text = DateTime.Now.ToString("dd-MM-yyyy", CultureInfo.InvariantCulture)
    End Sub

    ''' <summary>
    ''' Reads only rbPriode, so either radio event gives the same result; choosing range mode
    ''' restarts the date steps with only the start box editable and both delete buttons off.
    ''' </summary>
    Sub pilihKelompok()
        If rbPriode.Checked = True Then
            tTanggalTim1.Enabled = True
            tTanggalTim2.Enabled = False
            btnHapusPriode.Enabled = False
            btnHapusSemua.Enabled = False
        Else
            tTanggalTim1.Enabled = False
            tTanggalTim2.Enabled = False
            btnHapusPriode.Enabled = False
            btnHapusSemua.Enabled = True
        End If
    End Sub

    Private Sub rbPriode_CheckedChanged(sender As Object, e As EventArgs) Handles rbPriode.CheckedChanged
        Call pilihKelompok()
    End Sub

    Private Sub rbSemua_CheckedChanged(sender As Object, e As EventArgs) Handles rbSemua.CheckedChanged
        Call pilihKelompok()
    End Sub

    Private Sub btnHapusPriode_Click(sender As Object, e As EventArgs) Handles btnHapusPriode.Click

        Using koneksi As New SQLiteConnection(connectionString)
            Try
                koneksi.Open()
                ' BETWEEN includes both ends; if the start date is later than the end date nothing
                ' matches and the no-data message is shown.
                Dim sqlDelete As String = "DELETE FROM TblTimbang WHERE fTanggalTim1 BETWEEN @tgl1 And @tgl2"

                ' Parsing teks ke objek DateTime menggunakan format yang sesuai
                Dim tanggalAwal As DateTime = DateTime.ParseExact(tTanggalTim1.Text, "dd-MM-yyyy", CultureInfo.InvariantCulture)
                Dim tanggalAkhir As DateTime = DateTime.ParseExact(tTanggalTim2.Text, "dd-MM-yyyy", CultureInfo.InvariantCulture)

                Using cmd As New SQLiteCommand(sqlDelete, koneksi)
                    ' Menambahkan parameter dengan format yyyy-MM-dd (standar SQLite)
                    cmd.Parameters.AddWithValue("@tgl1", tanggalAwal.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture))
                    ' Year-month-day strings sort in the same order as the dates they stand for,
                    ' which is what lets BETWEEN compare them as text.
                    cmd.Parameters.AddWithValue("@tgl2", tanggalAkhir.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture))

                    ' The returned count of deleted rows chooses between the success and no-data
                    ' messages.
                    Dim rowsAffected As Integer = cmd.ExecuteNonQuery()

                    If rowsAffected > 0 Then
                        MessageBox.Show(rowsAffected & " Data pada periode " & tanggalAwal.ToString("dd-MM-yyyy", CultureInfo.InvariantCulture) & " s/d " & tanggalAkhir.ToString("dd-MM-yyyy", CultureInfo.InvariantCulture) & " berhasil dihapus.", "Berhasil", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Tidak ada data yang ditemukan pada periode tersebut.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End Using
            Catch ex As Exception
                ' A date that fails ParseExact also ends up here, because the parse throws before
                ' the command runs.
                MessageBox.Show("Gagal menghapus data periode: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                koneksi.Close()
            End Try
        End Using

    End Sub

    Private Sub btnHapusSemua_Click(sender As Object, e As EventArgs) Handles btnHapusSemua.Click
        ' Nothing is deleted unless the user answers Yes.
        If MsgBox("Apakah Anda Yakin Akan Menghapus Semua Transaksi?", vbQuestion + vbYesNo, "Konfirmasi") = MsgBoxResult.Yes Then
            Using koneksi As New SQLiteConnection(connectionString)
                Try
                    koneksi.Open()

                    ' The delete runs inside a transaction so that a failure leaves the table
                    ' unchanged.
                    Using transaksi As SQLiteTransaction = koneksi.BeginTransaction()
                        Try
                            ' Hapus data dari tabel utama
                            Dim cmdDelete As New SQLiteCommand("DELETE FROM TblTimbang", koneksi)
                            cmdDelete.ExecuteNonQuery()

                            transaksi.Commit()
                            MessageBox.Show("Semua data berhasil dihapus dan nomor urut telah direset.", "Informasi", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Catch ex As Exception
                            ' After the rollback the error is rethrown so the outer handler shows
                            ' it.
                            transaksi.Rollback()
                            Throw ex
                        End Try
                    End Using
                Catch ex As Exception
                    MessageBox.Show("Gagal menghapus data: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    koneksi.Close()
                End Try
            End Using
        End If

    End Sub

    Private Sub tTanggalTim1_KeyDown(sender As Object, e As KeyEventArgs) Handles tTanggalTim1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim tanggal As DateTime
            ' Only Enter triggers the check; an invalid date shows a message and leaves the box
            ' editable for correction.
            If DateTime.TryParseExact(tTanggalTim1.Text, "dd-MM-yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, tanggal) Then
                tTanggalTim1.Enabled = False
                tTanggalTim2.Enabled = True
                tTanggalTim2.Focus()
            Else
                MessageBox.Show("Format tanggal tidak valid")
            End If
        End If
    End Sub

    Private Sub tTanggalTim2_KeyDown(sender As Object, e As KeyEventArgs) Handles tTanggalTim2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim tanggal As DateTime
            If DateTime.TryParseExact(tTanggalTim2.Text, "dd-MM-yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, tanggal) Then
                tTanggalTim2.Enabled = False
                ' The range delete is enabled only here, after both dates have passed the same
                ' format the delete parses with.
                btnHapusPriode.Enabled = True
                btnHapusPriode.Focus()
            Else
                MessageBox.Show("Format tanggal tidak valid")
            End If
        End If
    End Sub
End Class
