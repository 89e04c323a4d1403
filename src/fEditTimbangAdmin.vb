' Implements an admin form for browsing and editing weighing records stored in TblTimbang of a
' local SQLite file. One connection is opened at load and kept in conn for every query.
' currentNomor holds the fNomorTim of the record on screen, and TampilData reloads that row into
' the textboxes whenever navigation, search, cancel or save changes it. The modeAwal flag
' separates browse mode, where arrow, Home, End, F6 and F10 keys act, from edit mode entered with
' F2, in which Enter walks a fixed chain of fields, each disabled as the next is enabled. Changes
' to numeric fields rerun perhitungan to derive the totals, and the last weight field asks for
' confirmation before UpdateData writes the whole row back.
Imports System.Globalization
Imports System.IO
Imports System.Data.SQLite

Public Class fEditTimbangAdmin
    ''' <summary>
    ''' Opened once in the Load handler and reused by every query and adapter in the form; no
    ''' handler opens or closes it again, so all of them assume it is already open.
    ''' </summary>
    Private conn As SQLiteConnection

    ''' <summary>
    ''' True while browsing. F2 sets it to False to start editing, and Escape, a successful save or
    ''' a declined save set it back to True. The key handler checks it before navigating, searching
    ''' or closing.
    ''' </summary>
    Public modeAwal As Boolean

    ''' <summary>
    ''' fNomorTim of the record on screen; 0 means nothing has been loaded yet, and TampilData
    ''' returns at once in that case. DataNext and DataPrev compare against it to find the
    ''' neighbouring record.
    ''' </summary>
    Private currentNomor As Integer = 0
    ''' <summary>
    ''' The database file is expected next to the executable, so the form works only when
    ''' dbtimbang.sqlite sits in the application folder.
    ''' </summary>
    Private ReadOnly dbpath As String = IO.Path.Combine(Application.StartupPath, "dbtimbang.sqlite")

    ''' <summary>
    ''' Order matters: the connection must be open before AmbilDataTerakhir, and AmbilDataTerakhir
    ''' must set currentNomor before TampilData can show anything.
    ''' </summary>
    Private Sub fEditTimbangAdmin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        modeAwal = True
        Try
            conn = New SQLiteConnection("Data Source=" & dbpath)
            conn.Open()

            AmbilDataTerakhir()
            TampilData()

        Catch ex As Exception
            MsgBox("Koneksi DB gagal: " & ex.Message)
            ' Returning here skips the rest of the setup below, so keyboard preview, textbox
            ' disabling and the grid loads do not run when the database cannot be opened.
            Exit Sub
        End Try


        ' Aktifkan keyboard shortcut
        Me.KeyPreview = True

        ' Disable semua textbox agar readonly
        DisableAllTextbox()
        ' Binds the record list to DataGridbrgtim, the same grid that later lists TblBarang during
        ' editing.
        LoadDataTimbang()
        LoadStatus()
    End Sub
    ''' <summary>
    ''' Fills DataGridbrgtim with every weighing record, highest fNomorTim first. UpdateData calls
    ''' it again after a save so the grid is rebound to TblTimbang even if it was last showing the
    ''' TblBarang picker.
    ''' </summary>
    Private Sub LoadDataTimbang()
        Try
            ' Load data.
            Using da As New SQLiteDataAdapter("SELECT * FROM TblTimbang ORDER BY fNomorTim DESC", conn)
                Dim dt As New DataTable()
                da.Fill(dt)
                DataGridbrgtim.DataSource = dt
            End Using

        Catch ex As Exception
            MsgBox("Gagal load data timbang: " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Binds only the fstatus column and keeps the grid hidden; tSupirTim_KeyDown later rebinds it
    ''' with all TblStatus columns and shows it as a picker.
    ''' </summary>
    Private Sub LoadStatus()
        Try
            Using da As New SQLiteDataAdapter("SELECT fstatus FROM TblStatus", conn)
                Dim dt As New DataTable()
                da.Fill(dt)
                DataGridStatusTim.DataSource = dt
                DataGridStatusTim.Visible = False
            End Using
        Catch ex As Exception
            MsgBox("Gagal load status: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Starts from the form's top-level controls and lets DisableTextboxRecursive walk into
    ''' containers, so textboxes inside panels or group boxes are disabled too.
    ''' </summary>
    Private Sub DisableAllTextbox()
        For Each ctrl As Control In Me.Controls
            DisableTextboxRecursive(ctrl)
        Next
    End Sub

    ''' <summary>
    ''' Only TextBox controls are disabled; containers and other controls keep their state, but
    ''' their children are still visited. Editing later re-enables fields one at a time.
    ''' </summary>
    Private Sub DisableTextboxRecursive(ctrl As Control)
        If TypeOf ctrl Is TextBox Then
            ctrl.Enabled = False
        End If

        For Each child As Control In ctrl.Controls
            DisableTextboxRecursive(child)
        Next
    End Sub

    ' Menampilkan data
    Private Sub TampilData()
        Try
            ' With currentNomor 0, for example an empty table after AmbilDataTerakhir, no query
            ' runs and the textboxes keep whatever they held.
            If currentNomor = 0 Then Exit Sub

            ' fNomorTim is matched exactly; LIMIT 1 keeps a single row even if the number were
            ' duplicated.
            Dim sql As String = "SELECT * FROM TblTimbang WHERE fNomorTim = @nomor LIMIT 1"

            Using cmd As New SQLiteCommand(sql, conn)
                cmd.Parameters.AddWithValue("@nomor", currentNomor)

                Using dr As SQLiteDataReader = cmd.ExecuteReader()
                    ' When no row matches, nothing is assigned and the previous values stay on
                    ' screen. fNomorTim is shown padded to seven digits, so 42 appears as 0000042;
                    ' UpdateData parses it back to 42.
                    If dr.Read() Then
                        ' ================== PARSE TANGGAL & TIME ==================
                        Dim dt1 As DateTime =
                    DateTime.ParseExact(
                        dr("fTanggalTim1").ToString(),
                        "yyyy-MM-dd",
                        System.Globalization.CultureInfo.InvariantCulture
                    )

                        ' Both dates are parsed before any textbox is assigned, so a stored date
                        ' not in yyyy-MM-dd form throws here and the Catch shows an error with the
                        ' old values still displayed. UpdateData writes dates in exactly this
                        ' form.
                        Dim dt2 As DateTime =
                    DateTime.ParseExact(
                        dr("fTanggalTim2").ToString(),
                        "yyyy-MM-dd",
                        System.Globalization.CultureInfo.InvariantCulture
                    )

                        ' ================== MAPPING HEADER ==================
                        tNomorTim.Text = dr("fNomorTim").ToString().PadLeft(7, "0"c)
                        tNopolTim.Text = dr("fNopolTim").ToString()
                        tKodeBrgTim.Text = dr("fKodeBrgTim").ToString()
                        tNamaBrgTim.Text = dr("fNamaBrgTim").ToString()
                        tPengirimTim.Text = dr("fPengirimTim").ToString()
                        tSupirTim.Text = dr("fSupirTim").ToString()
                        tStatusTim.Text = dr("fStatusTim").ToString()

                        ' ================== TANGGAL & TIME  ==================
                        tTanggalTim1.Text = dt1.ToString("dd:MM:yyyy",
                        System.Globalization.CultureInfo.InvariantCulture)

                        ' Displayed dates use day, month and four-digit year separated by colons.
                        ' The date Enter handlers and UpdateData parse the same dd:MM:yyyy
                        ' pattern, so all three must change together.
                        tTanggalTim2.Text = dt2.ToString("dd:MM:yyyy",
                        System.Globalization.CultureInfo.InvariantCulture)


                        ' Times are shown as stored; the edit chain later requires HH:mm:ss before
                        ' moving on.
                        tJamTim1.Text = dr("fJamTim1").ToString()
                        tJamTim2.Text = dr("fJamTim2").ToString()

                        ' ================== ANGKA (TEXTBOX) ==================
                        FormatHelper.ToCurrencyTextBox(tBkrkgTim, dr("fBkrkgTim"))
                        ' The raw column values are handed to FormatHelper.ToCurrencyTextBox for
                        ' display. These boxes are also listed in Global_TextChanged, so
                        ' perhitungan runs whenever their text changes.
                        FormatHelper.ToCurrencyTextBox(tHargakgTim, dr("fHargakgTim"))
                        FormatHelper.ToCurrencyTextBox(tRefaksiTim, dr("fRefaksiTim"))
                        FormatHelper.ToCurrencyTextBox(tAmperaTim, dr("famperaTim"))

                        FormatHelper.ToCurrencyTextBox(tBeratTim1, dr("fBeratTim1"))
                        FormatHelper.ToCurrencyTextBox(tBeratTim2, dr("fBeratTim2"))

                        ' Derived totals are loaded from their stored columns here, but
                        ' perhitungan recomputes and overwrites them whenever an input field
                        ' changes.
                        FormatHelper.ToCurrencyTextBox(tBrutoTim, dr("fBrutoTim"))
                        FormatHelper.ToCurrencyTextBox(tPotonganTim, dr("fPotonganTim"))
                        FormatHelper.ToCurrencyTextBox(tNettoTim, dr("fNettoTim"))
                        FormatHelper.ToCurrencyTextBox(tHargaKtrTim, dr("fHargaKtrTim"))
                        FormatHelper.ToCurrencyTextBox(tTotBkrTim, dr("fTotBkrTim"))
                        FormatHelper.ToCurrencyTextBox(tHargaBrsTim, dr("fHargaBrsTim"))
                    End If
                End Using
            End Using
        Catch ex As Exception
            MsgBox("Gagal tampil data: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the highest fNomorTim. On an empty table ExecuteScalar returns Nothing and
    ''' currentNomor stays 0. CInt converts the integer SQLite returns and would throw past the
    ''' Integer range, which the Catch reports.
    ''' </summary>
    Private Sub AmbilDataTerakhir()
        Try
            Dim sql As String = "SELECT fNomorTim FROM TblTimbang ORDER BY fNomorTim DESC LIMIT 1"
            Using cmd As New SQLiteCommand(sql, conn)
                Dim result = cmd.ExecuteScalar()
                If result IsNot Nothing Then
                    currentNomor = CInt(result)
                End If
            End Using
        Catch ex As Exception
            MsgBox("Gagal ambil data terakhir: " & ex.Message)
        End Try
    End Sub

    ' Menampilkan data sebelumnya
    Private Sub DataNext()
        ' Steps to the nearest lower fNomorTim. From 42 it goes to 40 if 41 does not exist. The Up
        ' key calls it. At the lowest number the query finds no row, ExecuteScalar returns
        ' Nothing, currentNomor is left unchanged and a message is shown instead.
        Try
            Dim sql As String = "SELECT fNomorTim FROM TblTimbang 
                            WHERE fNomorTim < @nomor
                            ORDER BY fNomorTim DESC 
                            LIMIT 1"

            Using cmd As New SQLiteCommand(sql, conn)
                cmd.Parameters.AddWithValue("@nomor", currentNomor)
                Dim result = cmd.ExecuteScalar()

                If result IsNot Nothing Then
                    currentNomor = CInt(result)
                    TampilData()
                Else
                    MsgBox("Sudah data pertama")
                End If
            End Using
        Catch ex As Exception
            MsgBox("Gagal next: " & ex.Message)
        End Try
    End Sub

    ' Menampilkan data setelahnya
    Private Sub DataPrev()
        ' Steps to the nearest higher fNomorTim and is bound to the Down key. At the highest
        ' number no row matches, currentNomor keeps its value and a message is shown.
        Try
            Dim sql As String = "SELECT fNomorTim FROM TblTimbang 
                            WHERE fNomorTim > @nomor
                            ORDER BY fNomorTim ASC 
                            LIMIT 1"

            Using cmd As New SQLiteCommand(sql, conn)
                cmd.Parameters.AddWithValue("@nomor", currentNomor)
                Dim result = cmd.ExecuteScalar()

                If result IsNot Nothing Then
                    currentNomor = CInt(result)
                    TampilData()
                Else
                    MsgBox("Sudah data terakhir")
                End If
            End Using
        Catch ex As Exception
            MsgBox("Gagal prev: " & ex.Message)
        End Try
    End Sub

    ' Menampilkan data terakhir
    Private Sub DataLast()
        ' Same query as AmbilDataTerakhir but also displays the row. An empty table returns
        ' Nothing and the call does nothing, without a message.
        Dim sql As String = "SELECT fNomorTim FROM TblTimbang ORDER BY fNomorTim DESC LIMIT 1"
        Try
            Using cmd As New SQLiteCommand(sql, conn)

                Dim result = cmd.ExecuteScalar()
                If result IsNot Nothing Then
                    currentNomor = CInt(result)
                    TampilData()
                End If
            End Using
        Catch ex As Exception
            MsgBox("Gagal last: " & ex.Message)
        End Try
    End Sub

    ' Menampilkan data pertama
    Private Sub DataFirst()
        ' Lowest fNomorTim by ascending order; an empty table leaves currentNomor and the display
        ' as they were.
        Dim sql As String = "SELECT fNomorTim FROM TblTimbang ORDER BY fNomorTim ASC LIMIT 1"
        Try
            Using cmd As New SQLiteCommand(sql, conn)
                Dim result = cmd.ExecuteScalar()
                If result IsNot Nothing Then
                    currentNomor = CInt(result)
                    TampilData()
                End If
            End Using

        Catch ex As Exception
            MsgBox("Gagal first: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Every event in the Handles list comes from a TextBox, which is what makes the DirectCast
    ''' valid. The search box tCariKodeTim shares the same key filter as the numeric fields.
    ''' </summary>
    Private Sub Global_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _
        tCariKodeTim.KeyPress, tHargaBrsTim.KeyPress, tTotBkrTim.KeyPress, _
        tHargaKtrTim.KeyPress, tNettoTim.KeyPress, tPotonganTim.KeyPress, _
        tBrutoTim.KeyPress, tBeratTim2.KeyPress, tBeratTim1.KeyPress, _
        tHargakgTim.KeyPress, tAmperaTim.KeyPress, tRefaksiTim.KeyPress, _
        tBkrkgTim.KeyPress

        Dim txt As TextBox = DirectCast(sender, TextBox)
        FormatHelper.OnlyNumbersAndDot(e, txt)
    End Sub

    ''' <summary>
    ''' The list includes the derived boxes as well as the input boxes, so perhitungan runs after a
    ''' change to any of them, once per typed character. tCariKodeTim is deliberately absent here,
    ''' so the search text is not reformatted.
    ''' </summary>
    Private Sub Global_TextChanged(sender As Object, e As EventArgs) Handles _
        tHargaBrsTim.TextChanged, tTotBkrTim.TextChanged, tHargaKtrTim.TextChanged, _
        tNettoTim.TextChanged, tPotonganTim.TextChanged, tBrutoTim.TextChanged, _
        tBeratTim2.TextChanged, tBeratTim1.TextChanged, tRefaksiTim.TextChanged, _
        tBkrkgTim.TextChanged, tHargakgTim.TextChanged, tAmperaTim.TextChanged

        ' 1. Format textbox yang berubah secara real-time
        FormatHelper.ApplyCurrencyFormat(DirectCast(sender, TextBox))

        ' 2. Jalankan perhitungan utama untuk mengisi textbox lainnya
        Call perhitungan()
    End Sub

    ''' <summary>
    ''' Works because KeyPreview is set at load, so the form sees keys before the focused control.
    ''' e.Handled is never set, so the focused control still receives the key afterwards.
    ''' </summary>
    Private Sub fEditTimbangAdmin_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Cek data
        If e.KeyCode = Keys.F2 Then
            Try
                Dim cekSql As String = "SELECT COUNT(*) FROM TblTimbang"
                Using cmd As New SQLiteCommand(cekSql, conn)
                    ' Editing starts only if the table has at least one row; the check counts rows
                    ' and does not look at currentNomor.
                    Dim count As Integer = Convert.ToInt32(cmd.ExecuteScalar())

                    If count = 0 Then
                        MsgBox("Data masih kosong", MsgBoxStyle.Exclamation, "DalbeLio")
                        Exit Sub
                    Else
                        ' Ada data
                        modeAwal = False
                        ' Only the plate field is enabled; from here each field's Enter handler
                        ' disables itself and enables the next one, up to the confirmation in
                        ' tBeratTim2_KeyDown.
                        tNopolTim.Enabled = True
                        tNopolTim.Focus()
                    End If
                End Using
            Catch ex As Exception
                MsgBox("Gagal cek data: " & ex.Message)
            End Try
        ElseIf e.KeyCode = Keys.F5 Then
            If Not modeAwal Then
                Exit Sub
            Else
                Exit Sub
            End If

        ElseIf e.KeyCode = Keys.F6 Then
            ' Search is offered only while browsing; tCariKodeTim_KeyDown disables the box again
            ' after a search.
            If modeAwal Then
                tCariKodeTim.Enabled = True
                tCariKodeTim.Focus()
                Exit Sub
            End If

        ElseIf e.KeyCode = Keys.F10 Then
            If modeAwal Then
                ' Closing with F10 is allowed only while browsing; during editing the key is
                ' ignored.
                Me.Close()
            Else
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape batal input
            Call Batal()
            ' Batal reloads the stored record first, then browse mode is restored so navigation
            ' keys work again.
            modeAwal = True
        ElseIf e.KeyCode = Keys.Divide Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Multiply Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Subtract Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Add Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Up Then
            If modeAwal Then
                ' Up moves to a lower fNomorTim. During editing the handler exits without
                ' navigating, so the key reaches the focused picker grid instead.
                DataNext()
            Else
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.Down Then
            If modeAwal Then
                ' Down moves to a higher fNomorTim, only while browsing.
                DataPrev()
            Else
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.Home Then ' Home
            If modeAwal Then
                DataFirst()
            Else
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.End Then ' End
            If modeAwal Then
                DataLast()
            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Discards typed values by hiding both picker grids, disabling every textbox and re-reading
    ''' the current record, since nothing is written to the database here.
    ''' </summary>
    Private Sub Batal()
        Try
            DataGridbrgtim.Visible = False
            DataGridStatusTim.Visible = False
            ' Kembalikan kondisi ke awal
            DisableAllTextbox()

            ' Kembalikan tampilan data sesuai database
            TampilData()

        Catch ex As Exception
            MsgBox("Gagal batal: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input leaves focus in the plate box. Accepted text is uppercased,
    ''' the box is locked and the item picker opens just below tKodeBrgTim, replacing the grid's
    ''' record list with TblBarang.
    ''' </summary>
    Private Sub tNopolTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tNopolTim.KeyDown
        If e.KeyCode = Keys.Enter Then
            If tNopolTim.Text.Trim() <> "" Then
                tNopolTim.Text = tNopolTim.Text.ToUpper()

                Me.tNopolTim.Enabled = False

                DataGridbrgtim.Visible = True
                DataGridbrgtim.Left = tKodeBrgTim.Left
                DataGridbrgtim.Top = tKodeBrgTim.Bottom + 5

                Try
                    Using da As New SQLiteDataAdapter("SELECT * FROM TblBarang", conn)
                        Dim dt As New DataTable()
                        da.Fill(dt)
                        DataGridbrgtim.DataSource = dt

                        DataGridbrgtim.ReadOnly = True
                        DataGridbrgtim.AllowUserToAddRows = False
                        DataGridbrgtim.AllowUserToDeleteRows = False

                        ' Assumes TblBarang's first column is the item code and the second its
                        ' name; DataGridbrgtim_KeyDown reads the same two cell indexes. A table
                        ' with fewer columns throws here and the Catch reports it.
                        DataGridbrgtim.Columns(0).Width = 100
                        DataGridbrgtim.Columns(1).Width = 150

                        DataGridbrgtim.Columns(0).HeaderText = "Kode Barang"
                        DataGridbrgtim.Columns(1).HeaderText = "Nama Barang"
                        DataGridbrgtim.Size = New Size(300, 150)
                    End Using
                Catch ex As Exception
                    MsgBox("Gagal load barang: " & ex.Message)
                End Try

                ' With modeAwal False, the form's KeyDown passes arrow keys through without
                ' navigating records, so they move the grid selection.
                DataGridbrgtim.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter copies the selected item's code and name. Without a current row, for example on an
    ''' empty TblBarang, nothing happens and focus stays in the grid.
    ''' </summary>
    Private Sub DataGridbrgtim_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridbrgtim.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                If DataGridbrgtim.CurrentRow IsNot Nothing Then
                    tKodeBrgTim.Text = DataGridbrgtim.CurrentRow.Cells(0).Value.ToString()
                    tNamaBrgTim.Text = DataGridbrgtim.CurrentRow.Cells(1).Value.ToString()

                    DataGridbrgtim.Visible = False

                    tPengirimTim.Enabled = True
                    tPengirimTim.Focus()
                End If
            Catch ex As Exception
                MsgBox("Gagal ambil data: " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Blank input keeps focus here; otherwise the sender is uppercased and the driver field is
    ''' enabled next.
    ''' </summary>
    Private Sub tPengirimTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tPengirimTim.KeyDown
        If e.KeyCode = Keys.Enter Then
            If tPengirimTim.Text.Trim() <> "" Then
                tPengirimTim.Text = tPengirimTim.Text.ToUpper()

                Me.tPengirimTim.Enabled = False
                Me.tSupirTim.Enabled = True
                Me.tSupirTim.Focus()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Blank input keeps focus here; otherwise the driver is uppercased and the status picker opens
    ''' below tStatusTim, rebinding all TblStatus columns.
    ''' </summary>
    Private Sub tSupirTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tSupirTim.KeyDown
        If e.KeyCode = Keys.Enter Then
            If tSupirTim.Text.Trim() <> "" Then
                tSupirTim.Text = tSupirTim.Text.ToUpper()

                Me.tSupirTim.Enabled = False

                DataGridStatusTim.Visible = True
                DataGridStatusTim.Left = tStatusTim.Left
                DataGridStatusTim.Top = tStatusTim.Bottom + 5

                Try
                    Using da As New SQLiteDataAdapter("SELECT * FROM TblStatus", conn)
                        Dim dt As New DataTable()
                        da.Fill(dt)
                        DataGridStatusTim.DataSource = dt

                        DataGridStatusTim.ReadOnly = True
                        DataGridStatusTim.AllowUserToAddRows = False
                        DataGridStatusTim.AllowUserToDeleteRows = False

                        DataGridStatusTim.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                        DataGridStatusTim.Columns(0).HeaderText = "Status Barang"
                        DataGridStatusTim.Columns(0).Width = 250
                        DataGridStatusTim.Size = New Size(300, 150)
                    End Using
                Catch ex As Exception
                    MsgBox("Gagal load status: " & ex.Message)
                End Try

                DataGridStatusTim.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the first column of the selected status and moves on to the first numeric input; with
    ''' no current row the key does nothing.
    ''' </summary>
    Private Sub DataGridStatusTim_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridStatusTim.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                If DataGridStatusTim.CurrentRow IsNot Nothing Then
                    ' Ambil kolom pertama (status)
                    tStatusTim.Text = DataGridStatusTim.CurrentRow.Cells(0).Value.ToString()

                    DataGridStatusTim.Visible = False

                    tBkrkgTim.Enabled = True
                    tBkrkgTim.Focus()
                End If
            Catch ex As Exception
                MsgBox("Gagal ambil status: " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rewrites every editable column of the row whose fNomorTim is shown in tNomorTim, not
    ''' currentNomor, though both normally match because TampilData set the box.
    ''' </summary>
    Private Sub UpdateData()
        Try
            Dim sql As String = "UPDATE TblTimbang SET " &
                            "fNopolTim=@nopol, " &
                            "fKodeBrgTim=@kode, " &
                            "fNamaBrgTim=@nama, " &
                            "fPengirimTim=@pengirim, " &
                            "fSupirTim=@supir, " &
                            "fStatusTim=@status, " &
                            "fBkrkgTim = @bkrkg, " &
                            "fHargakgTim = @hargakg, " &
                            "fRefaksiTim = @ref, " &
                            "fAmperaTim = @ampera, " &
                            "fTanggalTim1 = @tgl1, " &
                            "fJamTim1 = @jam1, " &
                            "fTanggalTim2 = @tgl2, " &
                            "fJamTim2 = @jam2, " &
                            "fBeratTim1 = @berat1, " &
                            "fBeratTim2 = @berat2, " &
                            "fBrutoTim = @bruto, " &
                            "fPotonganTim = @potong, " &
                            "fNettoTim = @netto, " &
                            "fHargaKtrTim = @hkotor, " &
                            "fTotBkrTim = @totbkr, " &
                            "fHargaBrsTim = @hbersih, " &
                            "fCst=@Cst " &
                        "WHERE fNomorTim = @nomor"

            ' Konversi format display (dd:mm:yyyy) kembali ke ISO (yyyy-MM-dd) untuk database
            Dim t1 As Date = Date.ParseExact(tTanggalTim1.Text, "dd:MM:yyyy", System.Globalization.CultureInfo.InvariantCulture)
            ' Both dates are parsed before the command is built, so an invalid date throws here,
            ' nothing is written, modeAwal stays False and the Catch shows the error.
            Dim t2 As Date = Date.ParseExact(tTanggalTim2.Text, "dd:MM:yyyy", System.Globalization.CultureInfo.InvariantCulture)

            Using cmd As New SQLiteCommand(sql, conn)
                ' Parameter String
                cmd.Parameters.AddWithValue("@nopol", tNopolTim.Text)
                cmd.Parameters.AddWithValue("@kode", tKodeBrgTim.Text)
                cmd.Parameters.AddWithValue("@nama", tNamaBrgTim.Text)
                cmd.Parameters.AddWithValue("@pengirim", tPengirimTim.Text)
                cmd.Parameters.AddWithValue("@supir", tSupirTim.Text)
                cmd.Parameters.AddWithValue("@status", tStatusTim.Text)
                ' Integer.Parse accepts the zero-padded display form, so 0000042 selects row 42.
                cmd.Parameters.AddWithValue("@nomor", Integer.Parse(tNomorTim.Text))

                ' Parameter Numerik
                cmd.Parameters.AddWithValue("@bkrkg", FormatHelper.ToRawDecimal(tBkrkgTim))
                cmd.Parameters.AddWithValue("@hargakg", FormatHelper.ToRawDecimal(tHargakgTim))
                cmd.Parameters.AddWithValue("@ref", FormatHelper.ToRawDecimal(tRefaksiTim))
                cmd.Parameters.AddWithValue("@ampera", FormatHelper.ToRawDecimal(tAmperaTim))

                ' Parameter Tanggal & Waktu
                ' Simpan sebagai String ISO agar konsisten dan mudah dibaca dengan ParseExact
                cmd.Parameters.AddWithValue("@tgl1", t1.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture))
                cmd.Parameters.AddWithValue("@tgl2", t2.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture))
                cmd.Parameters.AddWithValue("@jam1", tJamTim1.Text)
                cmd.Parameters.AddWithValue("@jam2", tJamTim2.Text)

                cmd.Parameters.AddWithValue("@berat1", FormatHelper.ToRawDecimal(tBeratTim1))
                cmd.Parameters.AddWithValue("@berat2", FormatHelper.ToRawDecimal(tBeratTim2))
                cmd.Parameters.AddWithValue("@bruto", FormatHelper.ToRawDecimal(tBrutoTim))
                cmd.Parameters.AddWithValue("@potong", FormatHelper.ToRawDecimal(tPotonganTim))
                cmd.Parameters.AddWithValue("@netto", FormatHelper.ToRawDecimal(tNettoTim))
                cmd.Parameters.AddWithValue("@hkotor", FormatHelper.ToRawDecimal(tHargaKtrTim))
                cmd.Parameters.AddWithValue("@totbkr", FormatHelper.ToRawDecimal(tTotBkrTim))
                cmd.Parameters.AddWithValue("@hbersih", FormatHelper.ToRawDecimal(tHargaBrsTim))
                ' fCst is set to the constant E on every update from this form.
                cmd.Parameters.AddWithValue("@Cst", "E")

                ' The affected-row count is not checked; if no row matches the number, the success
                ' message is still shown.
                cmd.ExecuteNonQuery()
            End Using

            MsgBox("Data Berhasil Diperbarui", MsgBoxStyle.Information)
            ' Browse mode returns only after a successful write; on any exception the form stays
            ' in edit mode.
            modeAwal = True

            ' Refresh tampilan
            LoadDataTimbang()
            ' Re-reading the row shows the values as stored, including the ISO dates converted
            ' back to display form.
            TampilData()
        Catch ex As Exception
            MsgBox("Gagal Update Identitas: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Enter on blank input does nothing. Non-numeric text such as 12a or 5.0 fails TryParse, shows
    ''' a message and keeps the box enabled for another try.
    ''' </summary>
    Private Sub tCariKodeTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tCariKodeTim.KeyDown
        If e.KeyCode = Keys.Enter Then
            If tCariKodeTim.Text.Trim() <> "" Then
                Dim kode As Integer
                If Integer.TryParse(tCariKodeTim.Text, kode) Then
                    Try
                        Dim sql As String = "SELECT fNomorTim FROM TblTimbang WHERE fNomorTim = @nomor ORDER BY fNomorTim ASC LIMIT 1"
                        Using cmd As New SQLiteCommand(sql, conn)
                            cmd.Parameters.AddWithValue("@nomor", kode)

                            Dim result = cmd.ExecuteScalar()
                            If result IsNot Nothing Then
                                currentNomor = CInt(result)
                                TampilData()
                            Else
                                MsgBox("Data tidak ditemukan.", MsgBoxStyle.Exclamation)
                            End If
                            tCariKodeTim.Text = ""
                            ' After both a hit and a miss the search box is cleared and locked
                            ' again; F6 is needed for the next search.
                            tCariKodeTim.Enabled = False
                        End Using
                    Catch ex As Exception
                        MsgBox("Gagal cari data: " & ex.Message, MsgBoxStyle.Critical)
                    End Try
                Else
                    MsgBox("Kode harus berupa angka", MsgBoxStyle.Critical, "Informasi")
                    tCariKodeTim.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Derives weights and prices from the six input boxes. Weigh 2 is taken as absolute, and bruto
    ''' is the absolute difference, so entry order does not matter: weights 12000 and 4000, in
    ''' either order, give bruto 8000. With refaksi 2.5, potongan is 8000 * 2.5 / 100 = 200 and
    ''' netto is 7800. With 2500 per kg, harga kotor is 7800 * 2500 = 19,500,000. Bongkar is charged
    ''' on bruto, not netto: 25 per kg gives 200,000.
    ''' </summary>
    Private Sub perhitungan()
        Try
            ' Ambil nilai dengan Raw Decimal
            Dim rawberat1 As Decimal = FormatHelper.ToRawDecimal(tBeratTim1)
            Dim rawberat2 As Decimal = Math.Abs(FormatHelper.ToRawDecimal(tBeratTim2))
            Dim rawHargakg As Decimal = FormatHelper.ToRawDecimal(tHargakgTim)
            Dim rawBkrkg As Decimal = FormatHelper.ToRawDecimal(tBkrkgTim)
            Dim rawAmpera As Decimal = FormatHelper.ToRawDecimal(tAmperaTim)
            ' Harga bersih subtracts bongkar and ampera from harga kotor: with ampera 50,600 it is
            ' 19,249,400, divided by 1000 is 19249.4, rounded to 19249 and multiplied back to
            ' 19,249,000; a value of 19,249,500 rounds away from zero to 19,250,000. Potongan uses
            ' Math.Round with its default to-even midpoint rule, so 2.5 becomes 2 and 3.5 becomes
            ' 4.
            Dim rawRefaksi As Decimal = FormatHelper.ToRawDecimal(tRefaksiTim)

            'bruto
            Dim rawBruto As Decimal = Math.Abs(rawberat1 - rawberat2)

            'potongan
            Dim rawPotongan As Decimal = Math.Round((rawBruto * rawRefaksi / 100), 0)

            'netto
            Dim rawNetto As Decimal = rawBruto - rawPotongan

            'hargakotor
            Dim rawHtrTim As Decimal = rawHargakg * rawNetto

            'totbongkar
            Dim rawTotBkr As Decimal = rawBkrkg * rawBruto

            'hargabersih
            Dim rawHrgBrs As Decimal = rawHtrTim - rawTotBkr - rawAmpera

            'pembulatan
            rawHrgBrs = Math.Round(rawHrgBrs / 1000, MidpointRounding.AwayFromZero) * 1000

            'Tampilan
            FormatHelper.ToCurrencyTextBox(tBrutoTim, rawBruto)
            ' Writing these results changes the derived boxes, which are themselves listed in
            ' Global_TextChanged. Any exception, such as a Decimal overflow, is reported and
            ' leaves the boxes as they were.
            FormatHelper.ToCurrencyTextBox(tPotonganTim, rawPotongan)
            FormatHelper.ToCurrencyTextBox(tNettoTim, rawNetto)
            FormatHelper.ToCurrencyTextBox(tHargaKtrTim, rawHtrTim)
            FormatHelper.ToCurrencyTextBox(tTotBkrTim, rawTotBkr)
            FormatHelper.ToCurrencyTextBox(tHargaBrsTim, rawHrgBrs)

        Catch ex As Exception
            MsgBox("Gagal hitung: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves on without checking the value; numeric content is already restricted by
    ''' Global_KeyPress.
    ''' </summary>
    Private Sub tBkrkgTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tBkrkgTim.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tBkrkgTim.Enabled = False

            Me.tHargakgTim.Enabled = True
            Me.tHargakgTim.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same step as the previous field: lock the price box and hand focus to refaksi.
    ''' </summary>
    Private Sub tHargakgTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tHargakgTim.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tHargakgTim.Enabled = False

            Me.tRefaksiTim.Enabled = True
            Me.tRefaksiTim.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Refaksi is treated as a percentage of bruto in perhitungan.
    ''' </summary>
    Private Sub tRefaksiTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tRefaksiTim.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tRefaksiTim.Enabled = False

            Me.tAmperaTim.Enabled = True
            Me.tAmperaTim.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Ampera is subtracted as a flat amount from harga kotor in perhitungan, then the first date
    ''' is edited next.
    ''' </summary>
    Private Sub tAmperaTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tAmperaTim.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tAmperaTim.Enabled = False

            Me.tTanggalTim1.Enabled = True
            Me.tTanggalTim1.Focus()
        End If
    End Sub

    Private Sub tTanggalTim1_KeyDown(sender As Object, e As KeyEventArgs) Handles tTanggalTim1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim dt As DateTime
            ' Only exact dd:MM:yyyy with colons passes, matching the display format; on failure
            ' the box stays enabled and focused.
            If DateTime.TryParseExact(tTanggalTim1.Text, "dd:MM:yyyy", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt) Then
                Me.tTanggalTim1.Enabled = False
                Me.tJamTim1.Enabled = True
                Me.tJamTim1.Focus()
            Else
                MessageBox.Show("Format tanggal tidak valid")
            End If
        End If
    End Sub

    Private Sub tJamTim1_KeyDown(sender As Object, e As KeyEventArgs) Handles tJamTim1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim dt As DateTime
            ' Times must be 24-hour HH:mm:ss with two digits each; an invalid entry keeps focus
            ' here.
            If DateTime.TryParseExact(tJamTim1.Text, "HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt) Then
                Me.tJamTim1.Enabled = False
                Me.tTanggalTim2.Enabled = True
                Me.tTanggalTim2.Focus()
            Else
                MessageBox.Show("Format jam tidak valid (HH:mm:ss)")
            End If
        End If
    End Sub

    Private Sub tTanggalTim2_KeyDown(sender As Object, e As KeyEventArgs) Handles tTanggalTim2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim dt As DateTime
            ' Same check as the first date, so UpdateData's ParseExact on this box will succeed
            ' once the chain gets past it.
            If DateTime.TryParseExact(tTanggalTim2.Text, "dd:MM:yyyy", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt) Then
                Me.tTanggalTim2.Enabled = False
                Me.tJamTim2.Enabled = True
                Me.tJamTim2.Focus()
            Else
                MessageBox.Show("Format tanggal tidak valid")
            End If
        End If
    End Sub
    Private Sub tJamTim2_KeyDown(sender As Object, e As KeyEventArgs) Handles tJamTim2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim dt As DateTime
            ' Same HH:mm:ss check as the first time before weighing entry begins.
            If DateTime.TryParseExact(tJamTim2.Text, "HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt) Then
                Me.tJamTim2.Enabled = False
                Me.tBeratTim1.Enabled = True
                Me.tBeratTim1.Enabled = True
                Me.tBeratTim1.Focus()
            Else
                MessageBox.Show("Format jam tidak valid (HH:mm:ss)")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Weigh 1 is locked and weigh 2 opened; perhitungan has already run on each keystroke.
    ''' </summary>
    Private Sub tBeratTim1_KeyDown(sender As Object, e As KeyEventArgs) Handles tBeratTim1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tBeratTim1.Enabled = False

            Me.tBeratTim2.Enabled = True
            Me.tBeratTim2.Focus()
        End If
    End Sub

    Private Sub tBeratTim2_KeyDown(sender As Object, e As KeyEventArgs) Handles tBeratTim2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                ' The save prompt appears only when the status picker has a current row; otherwise
                ' Enter leaves weigh 2 enabled and nothing happens.
                If DataGridStatusTim.CurrentRow IsNot Nothing Then
                    Me.tBeratTim2.Enabled = False

                    Dim confirm = MsgBox("Yakin data akan diubah?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Konfirmasi")

                    If confirm = MsgBoxResult.Yes Then
                        Call UpdateData()
                    Else
                        ' Tampilkan data lama
                        Call TampilData()
                        ' Declining reloads the stored record and returns to browse mode; every
                        ' field in the chain is already disabled by this point.
                        modeAwal = True
                    End If
                    ' Clears focus from the now-disabled weight box and puts it back on the form
                    ' itself.
                    Me.ActiveControl = Nothing
                    Me.Focus()
                End If
            Catch ex As Exception
                MsgBox("Gagal ambil status: " & ex.Message)
            End Try
        End If
    End Sub

End Class
