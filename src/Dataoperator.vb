Imports System.Data.SQLite
Imports System.Security.Cryptography
Imports System.Text

Public Class Dataoperator
    ''' <summary>
    ''' A new connection is assigned to this field in each handler that touches the database, and
    ''' its Finally block closes it, so no connection stays open between events.
    ''' </summary>
    Dim conn As SQLiteConnection
    Dim cmd As SQLiteCommand
    Dim da As SQLiteDataAdapter
    ''' <summary>
    ''' Holds a copy of the whole operator table, taken by LoadData. Browsing and the duplicate-code
    ''' check read this copy, not the database, so it is only as fresh as the last LoadData call.
    ''' </summary>
    Dim dt As DataTable
    ''' <summary>
    ''' Zero-based index into dt of the row on screen. The Maju and Mundur wrap-around keeps it
    ''' between 0 and dt.Rows.Count - 1.
    ''' </summary>
    Dim posisi As Integer = 0
    ''' <summary>
    ''' The database file is looked up in the folder the program starts from.
    ''' </summary>
    Dim dbpath As String = IO.Path.Combine(Application.StartupPath, "dbtimbang.sqlite")

    ''' <summary>
    ''' Returns the SHA-256 of the UTF-8 bytes of text as lowercase hex. The "x2" format gives two
    ''' characters per byte, so the 32-byte hash becomes 64 characters, and equal input always gives
    ''' equal output.
    ''' </summary>
    Public Function HashText(text As String) As String
        Using sha As SHA256 = SHA256.Create()
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(text)
            Dim hash As Byte() = sha.ComputeHash(bytes)
            Dim sb As New StringBuilder()
            For Each b As Byte In hash
                sb.Append(b.ToString("x2"))
            Next
            Return sb.ToString()
        End Using
    End Function

    ''' <summary>
    ''' Reloads dt from the table and shows the first row. Load, insert and delete all call it, so
    ''' after each change the view jumps back to the first record.
    ''' </summary>
    Public Sub LoadData()
        conn = New SQLiteConnection("Data Source=" & dbpath)
        Try
            conn.Open()

            Dim query As String = "SELECT fKodeopr,fNamaopr,fPassopr,fLevelopr FROM TblOperator"

            da = New SQLiteDataAdapter(query, conn)
            dt = New DataTable()
            da.Fill(dt)

            If dt.Rows.Count > 0 Then
                posisi = 0 ' mulai dari data pertama saat form dibuka
                TampilData()
            Else
                ' Setelah data terakhir dihapus
                txtKodeopr.Text = ""
                txtNamaopr.Text = ""
                txtPassopr.Text = ""
                txtLevelopr.Text = ""
            End If

        Catch ex As Exception
            MsgBox("Error LoadData: " & ex.Message)
        Finally
            conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Shows row posisi of dt and locks all four boxes against editing. The password box shows the
    ''' stored hash, not the typed password. Callers must keep posisi in range before calling.
    ''' </summary>
    Public Sub TampilData()
        txtKodeopr.Enabled = False
        txtNamaopr.Enabled = False
        txtPassopr.Enabled = False
        txtLevelopr.Enabled = False
        If dt.Rows.Count > 0 Then
            txtKodeopr.Text = dt.Rows(posisi)("fKodeopr").ToString()
            txtNamaopr.Text = dt.Rows(posisi)("fNamaopr").ToString()
            txtPassopr.Text = dt.Rows(posisi)("fPassopr").ToString()
            txtLevelopr.Text = dt.Rows(posisi)("fLevelopr").ToString()
        End If

    End Sub

    Private Sub DataOperator_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Tampilan awal
        txtCari.Visible = False

        LoadData()

    End Sub

    ''' <summary>
    ''' Starts the add sequence by unlocking only the code box. Each Enter handler below unlocks the
    ''' next box, so the fields are filled in the order code, name, password, level before the
    ''' insert runs.
    ''' </summary>
    Private Sub TambahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TambahToolStripMenuItem.Click

        'memulai menambahkan data di database

        txtKodeopr.Enabled = True
        txtKodeopr.Focus()

        txtKodeopr.Text = ""
        txtNamaopr.Text = ""
        txtPassopr.Text = ""
        txtLevelopr.Text = ""
    End Sub

    Private Sub CariToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CariToolStripMenuItem.Click

        txtCari.Visible = True
        txtCari.Text = ""
        txtCari.Focus()

    End Sub

    Private Sub txtCari_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCari.KeyDown

        If e.KeyCode = Keys.Enter Then

            If txtCari.Text.Trim = "" Then
                MsgBox("Masukkan kode atau nama yang dicari")
                Exit Sub
            End If

            conn = New SQLiteConnection("Data Source=" & dbpath)

            Try
                conn.Open()

                ' The term is wrapped in %, so LIKE matches it anywhere in the code or the name.
                ' For example, "AD" finds code "ADM01" and name "BADU". SQLite's LIKE ignores
                ' ASCII case by default.
                Dim query As String = "SELECT * FROM TblOperator 
                                    WHERE fKodeopr LIKE @cari 
                                    OR fNamaopr LIKE @cari"

                cmd = New SQLiteCommand(query, conn)
                cmd.Parameters.AddWithValue("@cari", "%" & txtCari.Text.Trim & "%")

                Dim dr As SQLiteDataReader = cmd.ExecuteReader()

                ' Only the first matching row is shown, and posisi is not moved. Maju or Mundur
                ' afterwards continues from the row browsed before the search.
                If dr.HasRows Then
                    dr.Read()

                    txtKodeopr.Text = dr("fKodeopr").ToString()
                    txtNamaopr.Text = dr("fNamaopr").ToString()
                    txtPassopr.Text = dr("fPassopr").ToString()
                    txtLevelopr.Text = dr("fLevelopr").ToString()

                    txtCari.Visible = False

                    txtKodeopr.Enabled = False
                    txtNamaopr.Enabled = False
                    txtPassopr.Enabled = False
                    txtLevelopr.Enabled = False

                Else
                    MsgBox("Data tidak ditemukan")
                End If

                dr.Close()

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            Finally
                conn.Close()
            End Try

        End If

    End Sub

    Private Sub txtKodeopr_KeyDown(sender As Object, e As KeyEventArgs) Handles txtKodeopr.KeyDown

        ' Enter moves focus to the name box only when the code is non-empty and not already
        ' present in dt.
        If e.KeyCode = Keys.Enter Then

            If txtKodeopr.Text = "" Then
                MsgBox("Kode tidak boleh kosong")
                Exit Sub
            End If
            ' The login reads the code and password in capitals.
            txtKodeopr.Text = txtKodeopr.Text.ToUpper()

            ' cek di datatable
            For i = 0 To dt.Rows.Count - 1
                ' The code was just uppercased, and codes saved from this form come from this same
                ' uppercased box, so this exact comparison catches "adm" against a stored "ADM".
                If dt.Rows(i)("fKodeopr").ToString() = txtKodeopr.Text Then
                    MsgBox("Kode sudah ada!")
                    Exit Sub
                End If
            Next

            txtKodeopr.Enabled = False
            txtNamaopr.Enabled = True
            txtNamaopr.Focus()

        End If

    End Sub

    Private Sub txtNamaopr_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNamaopr.KeyDown

        If e.KeyCode = Keys.Enter Then

            If txtNamaopr.Text = "" Then
                MsgBox("Nama tidak boleh kosong")
                Exit Sub
            End If
            ' The name is stored in capitals, since the insert reads this box after the change.
            txtNamaopr.Text = txtNamaopr.Text.ToUpper()

            txtNamaopr.Enabled = False
            txtPassopr.Enabled = True
            txtPassopr.Focus()

        End If

    End Sub

    Private Sub txtPassopr_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPassopr.KeyDown

        If e.KeyCode = Keys.Enter Then

            If txtPassopr.Text = "" Then
                MsgBox("Password tidak boleh kosong")
                Exit Sub
            End If

            ' Locking each finished box keeps its value fixed for the insert that the level box
            ' triggers.
            txtPassopr.Enabled = False
            txtLevelopr.Enabled = True
            txtLevelopr.Focus()

        End If

    End Sub
    Private Sub txtLevelopr_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLevelopr.KeyDown
        If e.KeyCode = Keys.Enter Then

            ' Only the exact texts "1" or "9" pass. Values such as "01" or " 9" are rejected.
            If txtLevelopr.Text <> "1" And txtLevelopr.Text <> "9" Then
                MsgBox("Level hanya boleh 1 atau 9")
                Exit Sub
            End If

            conn = New SQLiteConnection("Data Source=" & dbpath)

            Try
                conn.Open()

                Dim query As String = "INSERT INTO TblOperator (fKodeopr, fNamaopr, fPassopr, fLevelopr) VALUES (@kode,@nama,@pass,@level)"
                cmd = New SQLiteCommand(query, conn)

                cmd.Parameters.AddWithValue("@kode", txtKodeopr.Text)
                cmd.Parameters.AddWithValue("@nama", txtNamaopr.Text)
                ' The password is uppercased before hashing, so "abc" and "ABC" store the same
                ' hash.
                cmd.Parameters.AddWithValue("@pass", HashText(txtPassopr.Text.ToUpper()))
                cmd.Parameters.AddWithValue("@level", HashText(txtLevelopr.Text))

                cmd.ExecuteNonQuery()

                MsgBox("Data berhasil disimpan")

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            Finally
                conn.Close()
            End Try

            ' Reloading refreshes dt so the new code counts in the next duplicate check, and it
            ' shows the first record again.
            LoadData()
            txtLevelopr.Enabled = False

        End If
    End Sub

    Private Sub HapusToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HapusToolStripMenuItem.Click

        If MsgBox("Yakin data dihapus?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            conn = New SQLiteConnection("Data Source=" & dbpath)

            Try
                conn.Open()

                Dim query As String = "DELETE FROM TblOperator WHERE fKodeopr=@kode"
                cmd = New SQLiteCommand(query, conn)
                ' Deletes the record whose code is in the code box at the moment, which is the row
                ' last browsed to or found by search.
                cmd.Parameters.AddWithValue("@kode", txtKodeopr.Text)

                cmd.ExecuteNonQuery()

                MsgBox("Data berhasil dihapus")

            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            Finally
                conn.Close()
            End Try

            ' When the last row has been removed, LoadData clears all four boxes.
            LoadData()
        End If


    End Sub

    Private Sub MajuToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MajuToolStripMenuItem.Click

        ' An empty table has no row to show, and skipping here avoids indexing into dt.Rows.
        If dt.Rows.Count = 0 Then Exit Sub

        ' Wraps to the first row after the last: with 3 rows, posisi 2 becomes 3 and then 0.
        posisi += 1

        If posisi >= dt.Rows.Count Then
            posisi = 0
        End If

        TampilData()

    End Sub

    Private Sub MundurToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MundurToolStripMenuItem.Click

        If dt.Rows.Count = 0 Then Exit Sub

        ' Wraps to the last row before the first: with 3 rows, posisi 0 becomes -1 and then 2.
        posisi -= 1

        If posisi < 0 Then
            posisi = dt.Rows.Count - 1
        End If

        TampilData()

    End Sub

    Private Sub KeluarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KeluarToolStripMenuItem.Click
        Me.Close()
    End Sub

End Class
