' Keeps one row of serial-port and parsing settings (id 1) in a SQLite table and lets the user
' edit it one field at a time. On load it inserts a default row if none exists, reads the row into
' a DataTable, shows it in eight text boxes and disables them. The edit menu enables only the port
' box. Pressing Enter on a non-empty box disables it and enables the next box, in a fixed chain
' that ends at the length box, whose Enter writes all eight values back and reloads. Every
' database call opens its own connection to the file in the startup folder.
Imports System.Data.Common
Imports System.Data.SQLite

Public Class fIndikator

    Dim dt As DataTable
    Dim posisi As Integer = 0
    ''' <summary>
    ''' The database file is expected beside the executable; each method builds its own connection
    ''' string from this path.
    ''' </summary>
    Dim dbpath As String = IO.Path.Combine(Application.StartupPath, "dbtimbang.sqlite")
    Dim connectionString As String = "Data Source=" & dbpath

    Private Sub fIndikator_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CekDanBuatDataAwal()
        LoadData()
        SemuaTextBoxOff()
    End Sub

    Public Sub CekDanBuatDataAwal()
        Try
            Using conn As New SQLiteConnection("Data Source=" & dbpath)
                conn.Open()
                Dim jumlah As Integer
                ' The count is 0 when no row with id 1 exists, and only then is the default row
                ' inserted, so repeated loads add no duplicate.
                Using cmd As New SQLiteCommand("SELECT COUNT(*) FROM TblIndikator WHERE id=1", conn)
                    jumlah = Convert.ToInt32(cmd.ExecuteScalar())
                End Using

                If jumlah = 0 Then
                    ' These defaults match IsiDefault: COM1, 2400 baud, even parity, 7 data bits,
                    ' 1 stop bit, comma separator, start position 1, length 6, all stored as text.
                    Dim sql As String = "INSERT INTO TblIndikator 
                    (id,fPort,fBaudRate,fParity,fDataBits,fStopBits,fSplitChar,fStarPos,fLength)
                    VALUES (1,'COM1','2400','Even','7','1',',','1','6')"
                    Using cmdInsert As New SQLiteCommand(sql, conn)
                        cmdInsert.ExecuteNonQuery()
                    End Using
                End If
            End Using
        Catch ex As Exception
            ' The error is shown, not rethrown, so the Load handler still goes on to LoadData.
            MsgBox("Error CekDataAwal: " & ex.Message)
        End Try
    End Sub

    Public Sub LoadData()
        ' A new table on each call keeps the reload after saving from appending to the previous
        ' rows.
        dt = New DataTable()
        Try
            Using conn As New SQLiteConnection("Data Source=" & dbpath)
                conn.Open()
                Dim sql As String = "SELECT * FROM TblIndikator WHERE id=1"
                Using cmd As New SQLiteCommand(sql, conn)
                    Using d As New SQLiteDataAdapter(cmd)
                        d.Fill(dt)
                    End Using
                End Using
            End Using

            ' If the row is still missing, for example because the insert failed, the boxes get
            ' built-in defaults, but nothing is written to the database.
            If dt.Rows.Count > 0 Then
                posisi = 0
                TampilData()
            Else
                IsiDefault()
            End If
        Catch ex As Exception
            MsgBox("Error LoadData: " & ex.Message)
        End Try
    End Sub

    Public Sub TampilData()
        ' Only row 0 is shown, and the guard avoids an index error on an empty table; the boxes
        ' are locked either way.
        If dt.Rows.Count > 0 Then
            txtPort.Text = dt.Rows(0)("fPort").ToString()
            txtBaudRate.Text = dt.Rows(0)("fBaudRate").ToString()
            txtParity.Text = dt.Rows(0)("fParity").ToString()
            txtDataBits.Text = dt.Rows(0)("fDataBits").ToString()
            txtStopBits.Text = dt.Rows(0)("fStopBits").ToString()
            txtSplitChar.Text = dt.Rows(0)("fSplitChar").ToString()
            txtStarPos.Text = dt.Rows(0)("fStarPos").ToString()
            txtLength.Text = dt.Rows(0)("fLength").ToString()
        End If
        ' Because of this, after SimpanData reloads, every box ends disabled again.
        SemuaTextBoxOff()
    End Sub

    Public Sub IsiDefault()
        txtPort.Text = "COM1"
        txtBaudRate.Text = "2400"
        txtParity.Text = "Even"
        txtDataBits.Text = "7"
        txtStopBits.Text = "1"
        txtSplitChar.Text = ","
        txtStarPos.Text = "1"
        txtLength.Text = "6"
    End Sub

    Public Sub SemuaTextBoxOff()
        txtPort.Enabled = False
        txtBaudRate.Enabled = False
        txtParity.Enabled = False
        txtDataBits.Enabled = False
        txtStopBits.Enabled = False
        txtSplitChar.Enabled = False
        txtStarPos.Enabled = False
        txtLength.Enabled = False
    End Sub

    ''' <summary>
    ''' Starts the edit chain; the other boxes stay disabled until Enter moves focus to them.
    ''' </summary>
    Private Sub mnUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnUbahToolStripMenuItem.Click
        txtPort.Enabled = True
        txtPort.Focus()
    End Sub

    Private Sub txtPort_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPort.KeyDown
        ' With an empty box, Enter does nothing and focus stays until a value is typed.
        ' SuppressKeyPress keeps the Enter key from reaching the text box.
        If e.KeyCode = Keys.Enter And txtPort.Text <> "" Then
            e.SuppressKeyPress = True
            ' Disabling the current box before enabling the next leaves exactly one box editable
            ' at each step.
            txtPort.Enabled = False
            txtBaudRate.Enabled = True
            txtBaudRate.Focus()
        End If
    End Sub

    Private Sub txtBaudRate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBaudRate.KeyDown
        If e.KeyCode = Keys.Enter And txtBaudRate.Text <> "" Then
            e.SuppressKeyPress = True
            txtBaudRate.Enabled = False
            txtParity.Enabled = True
            txtParity.Focus()
        End If
    End Sub

    Private Sub txtParity_KeyDown(sender As Object, e As KeyEventArgs) Handles txtParity.KeyDown
        If e.KeyCode = Keys.Enter And txtParity.Text <> "" Then
            e.SuppressKeyPress = True
            txtParity.Enabled = False
            txtDataBits.Enabled = True
            txtDataBits.Focus()
        End If
    End Sub

    Private Sub txtDataBits_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDataBits.KeyDown
        If e.KeyCode = Keys.Enter And txtDataBits.Text <> "" Then
            e.SuppressKeyPress = True
            txtDataBits.Enabled = False
            txtStopBits.Enabled = True
            txtStopBits.Focus()
        End If
    End Sub

    Private Sub txtStopBits_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStopBits.KeyDown
        If e.KeyCode = Keys.Enter And txtStopBits.Text <> "" Then
            e.SuppressKeyPress = True
            txtStopBits.Enabled = False
            txtSplitChar.Enabled = True
            txtSplitChar.Focus()
        End If
    End Sub

    Private Sub txtSplitChar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSplitChar.KeyDown
        If e.KeyCode = Keys.Enter And txtSplitChar.Text <> "" Then
            e.SuppressKeyPress = True
            txtSplitChar.Enabled = False
            txtStarPos.Enabled = True
            txtStarPos.Focus()
        End If
    End Sub

    Private Sub txtStarPos_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStarPos.KeyDown
        If e.KeyCode = Keys.Enter And txtStarPos.Text <> "" Then
            e.SuppressKeyPress = True
            txtStarPos.Enabled = False
            txtLength.Enabled = True
            txtLength.Focus()
        End If
    End Sub

    Private Sub txtLength_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLength.KeyDown
        ' The last box in the chain saves instead of moving on, so all eight boxes have passed the
        ' non-empty check before the UPDATE runs.
        If e.KeyCode = Keys.Enter And txtLength.Text <> "" Then
            e.SuppressKeyPress = True
            txtLength.Enabled = False
            SimpanData()
        End If
    End Sub

    Public Sub SimpanData()
        Try
            Using conn As New SQLiteConnection("Data Source=" & dbpath)
                conn.Open()
                ' Only the row with id 1 is changed. If that row does not exist, zero rows are
                ' updated and the success message still appears.
                Dim sql As String = "UPDATE TblIndikator SET 
                    fPort=@fPort,
                    fBaudRate=@fBaudRate,
                    fParity=@fParity,
                    fDataBits=@fDataBits,
                    fStopBits=@fStopBits,
                    fSplitChar=@fSplitChar,
                    fStarPos=@fStarPos,
                    fLength=@fLength
                    WHERE id=1"
                Using cmd As New SQLiteCommand(sql, conn)
                    ' User text goes in as parameters, not into the SQL string, so characters such
                    ' as quotes or commas are stored as typed.
                    cmd.Parameters.AddWithValue("@fPort", txtPort.Text)
                    cmd.Parameters.AddWithValue("@fBaudRate", txtBaudRate.Text)
                    cmd.Parameters.AddWithValue("@fParity", txtParity.Text)
                    cmd.Parameters.AddWithValue("@fDataBits", txtDataBits.Text)
                    cmd.Parameters.AddWithValue("@fStopBits", txtStopBits.Text)
                    cmd.Parameters.AddWithValue("@fSplitChar", txtSplitChar.Text)
                    cmd.Parameters.AddWithValue("@fStarPos", txtStarPos.Text)
                    cmd.Parameters.AddWithValue("@fLength", txtLength.Text)
                    cmd.ExecuteNonQuery()
                End Using
            End Using

            MsgBox("Setting indikator berhasil diupdate")
            ' Re-reading from the database makes the boxes show the stored values rather than the
            ' typed ones.
            LoadData()
        Catch ex As Exception
            ' On failure the boxes keep the typed values but stay disabled, so another edit has to
            ' begin from the menu.
            MsgBox("Error Simpan: " & ex.Message)
        End Try
    End Sub

    Private Sub mnKeluarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnKeluarToolStripMenuItem.Click
        Me.Close()
    End Sub

End Class
