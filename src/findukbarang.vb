' A Windows form for browsing, adding, searching and deleting item rows (code and name) in the
' TblBarang table of a SQLite file. LoadData reads every row into the shared DataTable dt and
' resets the index posisi, and TampilData shows the row at posisi in the two text boxes. The
' forward and back menu items move posisi through dt with wraparound. Adding takes two Enter
' presses: the code box is checked for blanks and duplicates against dt, then the name box is
' enabled and its Enter writes the row. Search and delete open their own connections and act on
' the database directly, and insert and delete both end by reloading dt.
Imports System.Data.SQLite

Public Class findukbarang

    Dim conn As SQLiteConnection
    Dim cmd As SQLiteCommand
    Dim dt As DataTable
    ''' <summary>
    ''' Index into dt.Rows; the navigation handlers keep it within 0 to Count-1, and every load
    ''' resets it to 0.
    ''' </summary>
    Dim posisi As Integer = 0
    ''' <summary>
    ''' The path is built from the startup folder, so the database file must sit beside the
    ''' executable.
    ''' </summary>
    Dim dbpath As String = IO.Path.Combine(Application.StartupPath, "dbtimbang.sqlite")

    Private Sub fIndukBarang_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    Public Sub LoadData()
        dt = New DataTable()
        Try
            conn = New SQLiteConnection($"Data Source={dbpath}")
            conn.Open()

            Dim sql As String = "SELECT fKodeBrg, fNamaBrg FROM TblBarang"
            cmd = New SQLiteCommand(sql, conn)
            Dim da As New SQLiteDataAdapter(cmd)
            da.Fill(dt)
            ' Resetting is needed because the reloaded table can be shorter. For example, after
            ' deleting from 5 rows, an old posisi of 4 would point past the last of 4 rows.
            posisi = 0
            TampilData()

        Catch ex As Exception
            MsgBox("Error LoadData: " & ex.Message)
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Both boxes are disabled, so the shown row is read-only. On an empty table the boxes keep
    ''' whatever text they already held.
    ''' </summary>
    Public Sub TampilData()
        txtKodeBrg.Enabled = False
        txtNamaBrg.Enabled = False
        If dt.Rows.Count > 0 Then
            txtKodeBrg.Text = dt.Rows(posisi)("fKodeBrg").ToString()
            txtNamaBrg.Text = dt.Rows(posisi)("fNamaBrg").ToString()
        End If
    End Sub

    ''' <summary>
    ''' Only the code box is enabled here; the name box stays disabled until the code passes the
    ''' checks in txtKodeBrg_KeyDown.
    ''' </summary>
    Private Sub mnTambahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnTambahToolStripMenuItem.Click
        txtKodeBrg.Enabled = True
        txtKodeBrg.Focus()
        txtKodeBrg.Text = ""
        txtNamaBrg.Text = ""

    End Sub

    Private Sub txtKodeBrg_KeyDown(sender As Object, e As KeyEventArgs) Handles txtKodeBrg.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtKodeBrg.Text = "" Then
                MsgBox("Kode tidak boleh kosong")
                Exit Sub
            End If

            ' Checks the cached dt rather than the database, with an exact, case-sensitive string
            ' match, so "A01" and "a01" are treated as different codes.
            For i As Integer = 0 To dt.Rows.Count - 1
                If dt.Rows(i)("fKodeBrg").ToString() = txtKodeBrg.Text Then
                    MsgBox("Kode sudah ada!")
                    Exit Sub
                End If
            Next

            txtKodeBrg.Enabled = False
            txtNamaBrg.Enabled = True
            txtNamaBrg.Focus()
        End If
    End Sub

    Private Sub txtNamaBrg_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNamaBrg.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtNamaBrg.Text = "" Then
                MsgBox("Nama tidak boleh kosong")
                Exit Sub
            End If

            'Simpan ke db
            txtNamaBrg.Text = txtNamaBrg.Text.ToUpper()
            ' The name has just been upper-cased, so "kursi" is stored as "KURSI", while the code
            ' is stored exactly as typed.
            Try
                conn = New SQLiteConnection($"Data Source={dbpath}")
                conn.Open()

                Dim sql As String = "INSERT INTO TblBarang (fKodeBrg, fNamaBrg) VALUES (@kode, @nama)"
                cmd = New SQLiteCommand(sql, conn)
                cmd.Parameters.AddWithValue("@kode", txtKodeBrg.Text)
                cmd.Parameters.AddWithValue("@nama", txtNamaBrg.Text)
                cmd.ExecuteNonQuery()

                MsgBox("Data berhasil disimpan")
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            Finally
                conn.Close()
            End Try
            ' Runs whether or not the insert succeeded, and sends the display back to the first
            ' row.
            LoadData()
        End If
    End Sub

    Private Sub mnCariToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnCariToolStripMenuItem.Click
        txtCari.Visible = True
        txtCari.Text = ""
        txtCari.Focus()
    End Sub

    Private Sub txtCari_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCari.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim caribarang As String = txtCari.Text.Trim()

            If caribarang = "" Then
                MsgBox("Masukkan kode atau nama yang dicari")
                Exit Sub
            End If


            Try
                conn = New SQLiteConnection($"Data Source={dbpath}")
                conn.Open()

                Dim sql As String = "SELECT * FROM TblBarang 
                                    WHERE fKodeBrg LIKE @cari 
                                    OR fNamaBrg LIKE @cari"

                cmd = New SQLiteCommand(sql, conn)
                ' The % wildcards on both sides match the text anywhere, so "sak" finds "KARUNG
                ' SAK". Only the first matching row is shown. posisi is not moved, so forward and
                ' back continue from the row shown before the search.
                cmd.Parameters.AddWithValue("@cari", "%" & caribarang & "%")

                Dim reader As SQLiteDataReader = cmd.ExecuteReader()

                If reader.Read() Then
                    txtKodeBrg.Text = reader("fKodeBrg").ToString()
                    txtNamaBrg.Text = reader("fNamaBrg").ToString()

                    txtCari.Visible = False
                    txtKodeBrg.Enabled = False
                    txtNamaBrg.Enabled = False
                Else
                    MsgBox("Data tidak ditemukan")
                End If
                reader.Close()
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            Finally
                conn.Close()
            End Try

        End If
    End Sub

    Private Sub mnHapusToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnHapusToolStripMenuItem.Click
        ' Deletes by whatever code is currently in txtKodeBrg, which may be a search result rather
        ' than the row at posisi.
        If MsgBox("Yakin data dihapus?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                conn = New SQLiteConnection($"Data Source={dbpath}")
                conn.Open()

                Dim sql As String = "DELETE FROM TblBarang WHERE fKodeBrg=@kode"
                cmd = New SQLiteCommand(sql, conn)
                cmd.Parameters.AddWithValue("@kode", txtKodeBrg.Text)
                cmd.ExecuteNonQuery()

                MsgBox("Data berhasil dihapus")

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            Finally
                conn.Close()
            End Try

            LoadData()
        End If
    End Sub

    Private Sub mnMajuToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnMajuToolStripMenuItem.Click
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        posisi += 1

        ' Wraps to the start: with 3 rows, posisi goes 2, then 3, then back to 0.
        If posisi >= dt.Rows.Count Then
            posisi = 0
        End If

        TampilData()
    End Sub

    Private Sub mnMundurToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnMundurToolStripMenuItem.Click
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        posisi -= 1

        ' Wraps to the end: with 3 rows, posisi goes 0, then -1, then 2.
        If posisi < 0 Then
            posisi = dt.Rows.Count - 1
        End If

        TampilData()
    End Sub

    Private Sub mnKeluarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnKeluarToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
