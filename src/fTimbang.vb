Imports System.Globalization
Imports System.IO.Ports
Imports System.Data.SQLite

''' <summary>
''' Transaksi: the first and the second weighing of one truck. The weight comes from the
''' indicator on a serial port, set up in fIndikator (TblIndikator id 1). Manual inherits this
''' form and takes typed weights instead.
''' </summary>
Public Class fTimbang
    ''' <summary>
    ''' The single connection for this form: opened in fTimbang_Load, used by every query, insert
    ''' and update below, and closed in fTimbang_FormClosed.
    ''' </summary>
    Private conn As SQLiteConnection

    ''' <summary>
    ''' True while no weighing is in progress. F2 and F6 only start a weighing, and F10 only closes
    ''' the form, while it is True. Starting a weighing sets it to False; Batal and a successful
    ''' SimpanData or UpdateData set it back to True.
    ''' </summary>
    Public modeAwal As Boolean
    ' True in Manual: the indicator is not opened and the weights are typed.
    Protected timbangManual As Boolean = False

    ''' <summary>
    ''' Created only by BukaIndikator, so it stays Nothing in Manual or when TblIndikator has no row
    ''' with id 1; fTimbang_FormClosed checks for that.
    ''' </summary>
    Private port As SerialPort
    ''' <summary>
    ''' Text received from the port that is not yet ended by splitChar, carried from one timer tick
    ''' to the next.
    ''' </summary>
    Private bufferIndikator As String = ""
    ''' <summary>
    ''' These three defaults are replaced by fSplitChar, fStarPos and fLength when BukaIndikator
    ''' finds the settings row. starPos is 1-based because BacaBerat passes it to Mid.
    ''' </summary>
    Private splitChar As String = ","
    Private starPos As Integer = 1
    Private panjang As Integer = 6
    ''' <summary>
    ''' The last weight read from a complete piece of the frame; AmbilBerat copies it into the
    ''' weight box. It stays 0 until the first separator arrives.
    ''' </summary>
    Private beratIndikator As Decimal = 0
    ' fCst of the row shown for the second weighing.
    Private cstLama As String = ""
    Private ReadOnly dbpath As String = IO.Path.Combine(Application.StartupPath, "dbtimbang.sqlite")

    ''' <summary>
    ''' On a failed connection the method returns before the text boxes are disabled and before the
    ''' indicator is opened.
    ''' </summary>
    Private Sub fTimbang_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        modeAwal = True
        Try
            conn = New SQLiteConnection("Data Source=" & dbpath)
            conn.Open()
        Catch ex As Exception
            MsgBox("Koneksi DB gagal: " & ex.Message)
            Exit Sub
        End Try

        ' Aktifkan keyboard shortcut
        Me.KeyPreview = True
        DisableAllTextbox()

        ' In Manual the port is never created and the polling timer never starts, so
        ' beratIndikator stays 0 and is not used.
        If timbangManual Then
            lBeratIndikator.Visible = False
        Else
            BukaIndikator()
        End If
    End Sub

    ''' <summary>
    ''' Parity and StopBits are stored by name and parsed without regard to case, so "even" gives
    ''' Parity.Even. If the settings row is missing, the method returns before the port exists and
    ''' the parsing defaults above remain.
    ''' </summary>
    Private Sub BukaIndikator()
        Try
            Using cmd As New SQLiteCommand("SELECT * FROM TblIndikator WHERE id=1", conn)
                Using dr As SQLiteDataReader = cmd.ExecuteReader()
                    If Not dr.Read() Then
                        MsgBox("Setting indikator belum ada, isi dulu di System > Indikator", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                    splitChar = dr("fSplitChar").ToString()
                    starPos = CInt(dr("fStarPos"))
                    panjang = CInt(dr("fLength"))
                    port = New SerialPort(dr("fPort").ToString(), CInt(dr("fBaudRate")),
                        CType([Enum].Parse(GetType(Parity), dr("fParity").ToString(), True), Parity),
                        CInt(dr("fDataBits")),
                        CType([Enum].Parse(GetType(StopBits), dr("fStopBits").ToString(), True), StopBits))
                End Using
            End Using
            ' A bad port name, a parse error or a port that cannot open all land in the Catch, and
            ' the timer is then not started.
            port.Open()
            ' Mono raises no DataReceived, so the port is polled.
            tmrIndikator.Start()
        Catch ex As Exception
            MsgBox("Indikator tidak dapat dibuka: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub tmrIndikator_Tick(sender As Object, e As EventArgs) Handles tmrIndikator.Tick
        Try
            ' Example with splitChar ",": a buffer of "012340,0123" splits into "012340" and
            ' "0123". The weight is read from "012340" and "0123" waits for the rest. Only the
            ' second-to-last piece is read, so when one tick brings several complete pieces the
            ' earlier ones are dropped.
            bufferIndikator &= port.ReadExisting()
            Dim potongan As String() = bufferIndikator.Split(New String() {splitChar}, StringSplitOptions.None)
            ' The last piece may still be arriving; it stays in the buffer.
            bufferIndikator = potongan(potongan.Length - 1)
            ' With no separator yet there is only one piece, and the weight shown is left as it
            ' was.
            If potongan.Length > 1 Then
                beratIndikator = BacaBerat(potongan(potongan.Length - 2))
                FormatHelper.ApplyCurrencyToLabel(lBeratIndikator, beratIndikator)
            End If
        Catch ex As Exception
            ' Polling stops for the rest of the form's life after the first read error, so one
            ' failure does not raise a message box on every tick.
            tmrIndikator.Stop()
            MsgBox("Gagal baca indikator: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The weight in one piece of the indicator's frame: fLength characters from fStarPos. With
    ''' the seeded settings "012340" gives 12340.
    ''' </summary>
    Public Function BacaBerat(potongan As String) As Decimal
        ' Mid past the end of the piece gives a shorter or empty string, and Val of "" is 0, so a
        ' short piece yields 0 instead of an error. Val stops at the first character it cannot
        ' read, so "12a4" gives 12.
        Return CDec(Val(Mid(potongan, starPos, panjang)))
    End Function

    Private Sub fTimbang_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The timer is stopped before the port closes so that no tick reads a closed port.
        tmrIndikator.Stop()
        If port IsNot Nothing AndAlso port.IsOpen Then port.Close()
        If conn IsNot Nothing Then conn.Close()
    End Sub

    Private Sub DisableAllTextbox()
        ' Only direct children of Panel1 are affected; the weighing steps below enable one box at
        ' a time.
        For Each ctrl As Control In Panel1.Controls
            If TypeOf ctrl Is TextBox Then ctrl.Enabled = False
        Next
        ' With every box off the form itself takes the keys (F2, F6, F10).
        Me.Focus()
    End Sub

    Private Sub KosongkanTextbox()
        For Each ctrl As Control In Panel1.Controls
            ' Clearing an amount box raises Global_TextChanged, so the results are recalculated
            ' from the emptied boxes.
            If TypeOf ctrl Is TextBox Then ctrl.Text = ""
        Next
    End Sub

    Private Sub fTimbang_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then
            If Not modeAwal Then Exit Sub
            Try
                ' Timbang pertama: a new number after the highest one.
                Using cmd As New SQLiteCommand("SELECT IFNULL(MAX(fNomorTim),0)+1 FROM TblTimbang", conn)
                    ' IFNULL makes the first number 1 on an empty table; with a highest fNomorTim
                    ' of 41 the new number is 42, shown as "0000042". modeAwal is only cleared
                    ' after the query succeeds, so a failure leaves the form idle.
                    Dim nomor As Integer = Convert.ToInt32(cmd.ExecuteScalar())
                    modeAwal = False
                    KosongkanTextbox()
                    ' SimpanData reads this back with Integer.Parse, so the leading zeros are for
                    ' display only.
                    tNomorTim.Text = nomor.ToString().PadLeft(7, "0"c)
                    tNopolTim.Enabled = True
                    tNopolTim.Focus()
                End Using
            Catch ex As Exception
                MsgBox("Gagal ambil nomor: " & ex.Message)
            End Try
        ElseIf e.KeyCode = Keys.F6 Then
            ' F6 pressed during a weighing is ignored; the number to look up is typed into
            ' tCariKodeTim.
            If modeAwal Then
                ' Timbang kedua: the number of an open row.
                modeAwal = False
                tCariKodeTim.Enabled = True
                tCariKodeTim.Focus()
            End If
        ElseIf e.KeyCode = Keys.F10 Then
            If modeAwal Then Me.Close()
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape cancels at any step, including when the form is idle.
            Call Batal()
        End If
    End Sub

    ''' <summary>
    ''' Discards what is on screen only; rows already saved by SimpanData or UpdateData are not
    ''' touched.
    ''' </summary>
    Private Sub Batal()
        DataGridbrgtim.Visible = False
        DataGridStatusTim.Visible = False
        DisableAllTextbox()
        KosongkanTextbox()
        modeAwal = True
    End Sub

    Private Sub Global_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _
        tCariKodeTim.KeyPress, tHargakgTim.KeyPress, tAmperaTim.KeyPress, tRefaksiTim.KeyPress, _
        tBkrkgTim.KeyPress, tBeratTim1.KeyPress, tBeratTim2.KeyPress

        Dim txt As TextBox = DirectCast(sender, TextBox)
        ' The weights come from the indicator and are not typed, except in Manual.
        If Not timbangManual AndAlso (txt Is tBeratTim1 OrElse txt Is tBeratTim2) Then
            e.Handled = True
        Else
            FormatHelper.OnlyNumbersAndDot(e, txt)
        End If
    End Sub

    Private Sub Global_TextChanged(sender As Object, e As EventArgs) Handles _
        tHargaBrsTim.TextChanged, tTotBkrTim.TextChanged, tHargaKtrTim.TextChanged, _
        tNettoTim.TextChanged, tPotonganTim.TextChanged, tBrutoTim.TextChanged, _
        tBeratTim2.TextChanged, tBeratTim1.TextChanged, tRefaksiTim.TextChanged, _
        tBkrkgTim.TextChanged, tHargakgTim.TextChanged, tAmperaTim.TextChanged

        FormatHelper.ApplyCurrencyFormat(DirectCast(sender, TextBox))
        ' perhitungan writes into result boxes that are also handled here, so each result box
        ' whose text it changes raises this handler again.
        Call perhitungan()
    End Sub

    Private Sub tNopolTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tNopolTim.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An empty plate is ignored and the box stays enabled, so the plate cannot be skipped.
            If tNopolTim.Text.Trim() <> "" Then
                tNopolTim.Text = tNopolTim.Text.ToUpper()
                tNopolTim.Enabled = False

                DataGridbrgtim.Visible = True
                DataGridbrgtim.Left = tKodeBrgTim.Left
                DataGridbrgtim.Top = tKodeBrgTim.Bottom + 5
                Try
                    ' The item list is reloaded each time so items added in Data Induk appear
                    ' without reopening the form.
                    Using da As New SQLiteDataAdapter("SELECT fKodeBrg, fNamaBrg FROM TblBarang", conn)
                        Dim dt As New DataTable()
                        da.Fill(dt)
                        DataGridbrgtim.DataSource = dt
                        DataGridbrgtim.ReadOnly = True
                        DataGridbrgtim.AllowUserToAddRows = False
                        DataGridbrgtim.Columns(0).HeaderText = "Kode Barang"
                        DataGridbrgtim.Columns(1).HeaderText = "Nama Barang"
                        DataGridbrgtim.Size = New Size(300, 150)
                    End Using
                Catch ex As Exception
                    MsgBox("Gagal load barang: " & ex.Message)
                End Try
                ' Focus is given to the grid so that the Enter key reaches DataGridbrgtim_KeyDown.
                DataGridbrgtim.Focus()
            End If
        End If
    End Sub

    Private Sub DataGridbrgtim_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridbrgtim.KeyDown
        If e.KeyCode = Keys.Enter AndAlso DataGridbrgtim.CurrentRow IsNot Nothing Then
            ' Marking Enter handled keeps the grid from moving to the next row before the current
            ' row is read.
            e.Handled = True
            tKodeBrgTim.Text = DataGridbrgtim.CurrentRow.Cells(0).Value.ToString()
            tNamaBrgTim.Text = DataGridbrgtim.CurrentRow.Cells(1).Value.ToString()
            DataGridbrgtim.Visible = False
            tPengirimTim.Enabled = True
            tPengirimTim.Focus()
        End If
    End Sub

    Private Sub tPengirimTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tPengirimTim.KeyDown
        ' The sender and the driver must not be empty; the amount boxes after them accept Enter
        ' when empty, and an empty box counts as 0 in perhitungan.
        If e.KeyCode = Keys.Enter AndAlso tPengirimTim.Text.Trim() <> "" Then
            tPengirimTim.Text = tPengirimTim.Text.ToUpper()
            tPengirimTim.Enabled = False
            tSupirTim.Enabled = True
            tSupirTim.Focus()
        End If
    End Sub

    Private Sub tSupirTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tSupirTim.KeyDown
        If e.KeyCode = Keys.Enter AndAlso tSupirTim.Text.Trim() <> "" Then
            tSupirTim.Text = tSupirTim.Text.ToUpper()
            tSupirTim.Enabled = False

            ' The status grid is placed under tStatusTim the same way the item grid is placed
            ' under tKodeBrgTim.
            DataGridStatusTim.Visible = True
            DataGridStatusTim.Left = tStatusTim.Left
            DataGridStatusTim.Top = tStatusTim.Bottom + 5
            Try
                Using da As New SQLiteDataAdapter("SELECT fStatus FROM TblStatus", conn)
                    Dim dt As New DataTable()
                    da.Fill(dt)
                    DataGridStatusTim.DataSource = dt
                    DataGridStatusTim.ReadOnly = True
                    DataGridStatusTim.AllowUserToAddRows = False
                    DataGridStatusTim.Columns(0).HeaderText = "Status Barang"
                End Using
            Catch ex As Exception
                MsgBox("Gagal load status: " & ex.Message)
            End Try
            DataGridStatusTim.Focus()
        End If
    End Sub

    Private Sub DataGridStatusTim_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridStatusTim.KeyDown
        If e.KeyCode = Keys.Enter AndAlso DataGridStatusTim.CurrentRow IsNot Nothing Then
            e.Handled = True
            tStatusTim.Text = DataGridStatusTim.CurrentRow.Cells(0).Value.ToString()
            DataGridStatusTim.Visible = False
            tBkrkgTim.Enabled = True
            tBkrkgTim.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The amount boxes are entered in a fixed order, Bkrkg, Hargakg, Refaksi, Ampera, then the
    ''' first weight. Each one is locked once Enter is pressed.
    ''' </summary>
    Private Sub tBkrkgTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tBkrkgTim.KeyDown
        If e.KeyCode = Keys.Enter Then
            tBkrkgTim.Enabled = False
            tHargakgTim.Enabled = True
            tHargakgTim.Focus()
        End If
    End Sub

    Private Sub tHargakgTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tHargakgTim.KeyDown
        If e.KeyCode = Keys.Enter Then
            tHargakgTim.Enabled = False
            tRefaksiTim.Enabled = True
            tRefaksiTim.Focus()
        End If
    End Sub

    Private Sub tRefaksiTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tRefaksiTim.KeyDown
        If e.KeyCode = Keys.Enter Then
            tRefaksiTim.Enabled = False
            tAmperaTim.Enabled = True
            tAmperaTim.Focus()
        End If
    End Sub

    Private Sub tAmperaTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tAmperaTim.KeyDown
        If e.KeyCode = Keys.Enter Then
            tAmperaTim.Enabled = False
            tBeratTim1.Enabled = True
            tBeratTim1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Takes the weight (live from the indicator, or typed in Manual) with today's date and time.
    ''' </summary>
    Private Sub AmbilBerat(berat As TextBox, tanggal As TextBox, jam As TextBox)
        ' In Manual the typed value is kept. The date uses colons ("05:01:2026"), which TanggalIso
        ' relies on when converting it for the database.
        If Not timbangManual Then FormatHelper.ToCurrencyTextBox(berat, beratIndikator)
        tanggal.Text = DateTime.Now.ToString("dd:MM:yyyy", CultureInfo.InvariantCulture)
        jam.Text = DateTime.Now.ToString("HH:mm:ss", CultureInfo.InvariantCulture)
        berat.Enabled = False
    End Sub

    Private Sub tBeratTim1_KeyDown(sender As Object, e As KeyEventArgs) Handles tBeratTim1.KeyDown
        If e.KeyCode = Keys.Enter Then
            AmbilBerat(tBeratTim1, tTanggalTim1, tJamTim1)
            ' Until the second weighing its date and time are those of the first.
            tTanggalTim2.Text = tTanggalTim1.Text
            tJamTim2.Text = tJamTim1.Text
            ' A second weight of 0 marks the row as open: tCariKodeTim_KeyDown only accepts rows
            ' whose fBeratTim2 is 0. It also makes perhitungan give a bruto equal to the first
            ' weight.
            tBeratTim2.Text = "0"

            ' Answering No runs Batal, so nothing is written.
            If MsgBox("Simpan timbang pertama?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Konfirmasi") = MsgBoxResult.Yes Then
                SimpanData()
            Else
                Batal()
            End If
        End If
    End Sub

    Private Sub tCariKodeTim_KeyDown(sender As Object, e As KeyEventArgs) Handles tCariKodeTim.KeyDown
        ' The number is typed without padding, so "42" finds the row shown as "0000042". Text that
        ' is not a number, a number with no row and a row already weighed a second time are all
        ' rejected before any box changes.
        If e.KeyCode = Keys.Enter AndAlso tCariKodeTim.Text.Trim() <> "" Then
            Dim kode As Integer
            If Not Integer.TryParse(tCariKodeTim.Text, kode) Then
                MsgBox("Kode harus berupa angka", MsgBoxStyle.Critical, "Informasi")
                Exit Sub
            End If
            Try
                Using cmd As New SQLiteCommand("SELECT * FROM TblTimbang WHERE fNomorTim = @nomor", conn)
                    cmd.Parameters.AddWithValue("@nomor", kode)
                    Using dr As SQLiteDataReader = cmd.ExecuteReader()
                        If Not dr.Read() Then
                            MsgBox("Data tidak ditemukan.", MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                        If CDec(dr("fBeratTim2")) <> 0 Then
                            MsgBox("Nomor ini sudah timbang kedua.", MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                        tCariKodeTim.Text = ""
                        tCariKodeTim.Enabled = False
                        tNomorTim.Text = dr("fNomorTim").ToString().PadLeft(7, "0"c)
                        tNopolTim.Text = dr("fNopolTim").ToString()
                        tKodeBrgTim.Text = dr("fKodeBrgTim").ToString()
                        tNamaBrgTim.Text = dr("fNamaBrgTim").ToString()
                        tPengirimTim.Text = dr("fPengirimTim").ToString()
                        tSupirTim.Text = dr("fSupirTim").ToString()
                        tStatusTim.Text = dr("fStatusTim").ToString()
                        ' The stored ISO date is turned back into the form's "dd:MM:yyyy" text so
                        ' that TanggalIso can convert it again when saving.
                        tTanggalTim1.Text = DateTime.ParseExact(dr("fTanggalTim1").ToString(), "yyyy-MM-dd",
                            CultureInfo.InvariantCulture).ToString("dd:MM:yyyy", CultureInfo.InvariantCulture)
                        tJamTim1.Text = dr("fJamTim1").ToString()
                        ' Kept for UpdateData, which writes it back unless the form is Manual.
                        cstLama = dr("fCst").ToString()
                        ' Loading these amounts raises Global_TextChanged, so the results are
                        ' recalculated from the saved first weighing.
                        FormatHelper.ToCurrencyTextBox(tBkrkgTim, dr("fBkrkgTim"))
                        FormatHelper.ToCurrencyTextBox(tHargakgTim, dr("fHargakgTim"))
                        FormatHelper.ToCurrencyTextBox(tRefaksiTim, dr("fRefaksiTim"))
                        FormatHelper.ToCurrencyTextBox(tAmperaTim, dr("fAmperaTim"))
                        FormatHelper.ToCurrencyTextBox(tBeratTim1, dr("fBeratTim1"))
                    End Using
                End Using
                ' The second date and time are not loaded because AmbilBerat sets them when Enter
                ' is pressed in tBeratTim2.
                tBeratTim2.Text = ""
                tBeratTim2.Enabled = True
                tBeratTim2.Focus()
            Catch ex As Exception
                MsgBox("Gagal cari data: " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

    Private Sub tBeratTim2_KeyDown(sender As Object, e As KeyEventArgs) Handles tBeratTim2.KeyDown
        If e.KeyCode = Keys.Enter Then
            AmbilBerat(tBeratTim2, tTanggalTim2, tJamTim2)
            If MsgBox("Simpan timbang kedua?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Konfirmasi") = MsgBoxResult.Yes Then
                UpdateData()
            Else
                Batal()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inserts the whole row at the first weighing, with the results computed for a second weight
    ''' of 0. After success the boxes are locked but their text stays on screen until the next F2 or
    ''' Escape. On failure modeAwal stays False and Escape is needed to return to idle.
    ''' </summary>
    Private Sub SimpanData()
        Try
            Dim sql As String = "INSERT INTO TblTimbang (fNomorTim, fNopolTim, fKodeBrgTim, fNamaBrgTim, " &
                "fPengirimTim, fSupirTim, fStatusTim, fBkrkgTim, fHargakgTim, fRefaksiTim, fAmperaTim, " &
                "fTanggalTim1, fJamTim1, fTanggalTim2, fJamTim2, fBeratTim1, fBeratTim2, fBrutoTim, " &
                "fPotonganTim, fNettoTim, fHargaKtrTim, fTotBkrTim, fHargaBrsTim, fCst) VALUES (@nomor, " &
                "@nopol, @kode, @nama, @pengirim, @supir, @status, @bkrkg, @hargakg, @ref, @ampera, @tgl1, " &
                "@jam1, @tgl2, @jam2, @berat1, @berat2, @bruto, @potong, @netto, @hkotor, @totbkr, @hbersih, @Cst)"
            Using cmd As New SQLiteCommand(sql, conn)
                cmd.Parameters.AddWithValue("@nomor", Integer.Parse(tNomorTim.Text))
                cmd.Parameters.AddWithValue("@nopol", tNopolTim.Text)
                cmd.Parameters.AddWithValue("@kode", tKodeBrgTim.Text)
                cmd.Parameters.AddWithValue("@nama", tNamaBrgTim.Text)
                cmd.Parameters.AddWithValue("@pengirim", tPengirimTim.Text)
                cmd.Parameters.AddWithValue("@supir", tSupirTim.Text)
                cmd.Parameters.AddWithValue("@status", tStatusTim.Text)
                cmd.Parameters.AddWithValue("@bkrkg", FormatHelper.ToRawDecimal(tBkrkgTim))
                cmd.Parameters.AddWithValue("@hargakg", FormatHelper.ToRawDecimal(tHargakgTim))
                cmd.Parameters.AddWithValue("@ref", FormatHelper.ToRawDecimal(tRefaksiTim))
                cmd.Parameters.AddWithValue("@ampera", FormatHelper.ToRawDecimal(tAmperaTim))
                cmd.Parameters.AddWithValue("@tgl1", TanggalIso(tTanggalTim1))
                cmd.Parameters.AddWithValue("@jam1", tJamTim1.Text)
                cmd.Parameters.AddWithValue("@tgl2", TanggalIso(tTanggalTim2))
                cmd.Parameters.AddWithValue("@jam2", tJamTim2.Text)
                cmd.Parameters.AddWithValue("@berat1", FormatHelper.ToRawDecimal(tBeratTim1))
                cmd.Parameters.AddWithValue("@berat2", FormatHelper.ToRawDecimal(tBeratTim2))
                TambahHasilHitung(cmd)
                cmd.Parameters.AddWithValue("@Cst", If(timbangManual, "M", ""))
                ' A repeated fNomorTim or a bad date text fails here or in TanggalIso, and the
                ' Catch reports it.
                cmd.ExecuteNonQuery()
            End Using
            MsgBox("Timbang pertama berhasil disimpan", MsgBoxStyle.Information)
            DisableAllTextbox()
            modeAwal = True
        Catch ex As Exception
            MsgBox("Gagal simpan: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Only the second weighing and the results are rewritten; the first weight and the other
    ''' fields saved by SimpanData are left as stored. A number with no row updates nothing and
    ''' raises no error.
    ''' </summary>
    Private Sub UpdateData()
        Try
            Dim sql As String = "UPDATE TblTimbang SET fTanggalTim2 = @tgl2, fJamTim2 = @jam2, " &
                "fBeratTim2 = @berat2, fBrutoTim = @bruto, fPotonganTim = @potong, fNettoTim = @netto, " &
                "fHargaKtrTim = @hkotor, fTotBkrTim = @totbkr, fHargaBrsTim = @hbersih, fCst = @Cst " &
                "WHERE fNomorTim = @nomor"
            Using cmd As New SQLiteCommand(sql, conn)
                cmd.Parameters.AddWithValue("@nomor", Integer.Parse(tNomorTim.Text))
                cmd.Parameters.AddWithValue("@tgl2", TanggalIso(tTanggalTim2))
                cmd.Parameters.AddWithValue("@jam2", tJamTim2.Text)
                cmd.Parameters.AddWithValue("@berat2", FormatHelper.ToRawDecimal(tBeratTim2))
                TambahHasilHitung(cmd)
                ' A row weighed by hand keeps the mark of Manual.
                cmd.Parameters.AddWithValue("@Cst", If(timbangManual, "M", cstLama))
                cmd.ExecuteNonQuery()
            End Using
            MsgBox("Timbang kedua berhasil disimpan", MsgBoxStyle.Information)
            DisableAllTextbox()
            modeAwal = True
        Catch ex As Exception
            MsgBox("Gagal simpan: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Function TanggalIso(txt As TextBox) As String
        ' "05:01:2026" becomes "2026-01-05". Any other form of text, including empty, throws, and
        ' the caller's Try reports it.
        Return Date.ParseExact(txt.Text, "dd:MM:yyyy", CultureInfo.InvariantCulture).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Reads the result boxes as they stand and does not recalculate, so it depends on perhitungan
    ''' having already run through Global_TextChanged.
    ''' </summary>
    Private Sub TambahHasilHitung(cmd As SQLiteCommand)
        cmd.Parameters.AddWithValue("@bruto", FormatHelper.ToRawDecimal(tBrutoTim))
        cmd.Parameters.AddWithValue("@potong", FormatHelper.ToRawDecimal(tPotonganTim))
        cmd.Parameters.AddWithValue("@netto", FormatHelper.ToRawDecimal(tNettoTim))
        cmd.Parameters.AddWithValue("@hkotor", FormatHelper.ToRawDecimal(tHargaKtrTim))
        cmd.Parameters.AddWithValue("@totbkr", FormatHelper.ToRawDecimal(tTotBkrTim))
        cmd.Parameters.AddWithValue("@hbersih", FormatHelper.ToRawDecimal(tHargaBrsTim))
    End Sub

    ''' <summary>
    ''' The calculation of fEditTimbangAdmin: bruto from the two weights, potongan by refaksi
    ''' percent, netto, harga kotor on netto, bongkar on bruto, and harga bersih less ampera,
    ''' rounded to whole thousands.
    ''' </summary>
    Private Sub perhitungan()
        Try
            Dim rawberat1 As Decimal = FormatHelper.ToRawDecimal(tBeratTim1)
            ' Both weights end up in an absolute difference, so it does not matter which weighing
            ' was heavier.
            Dim rawberat2 As Decimal = Math.Abs(FormatHelper.ToRawDecimal(tBeratTim2))
            Dim rawHargakg As Decimal = FormatHelper.ToRawDecimal(tHargakgTim)
            Dim rawBkrkg As Decimal = FormatHelper.ToRawDecimal(tBkrkgTim)
            Dim rawAmpera As Decimal = FormatHelper.ToRawDecimal(tAmperaTim)
            Dim rawRefaksi As Decimal = FormatHelper.ToRawDecimal(tRefaksiTim)

            Dim rawBruto As Decimal = Math.Abs(rawberat1 - rawberat2)
            ' Math.Round with 0 digits rounds a midpoint to even: 8025 kg at 2 percent gives
            ' 160.5, which becomes 160.
            Dim rawPotongan As Decimal = Math.Round((rawBruto * rawRefaksi / 100), 0)
            Dim rawNetto As Decimal = rawBruto - rawPotongan
            Dim rawHtrTim As Decimal = rawHargakg * rawNetto
            Dim rawTotBkr As Decimal = rawBkrkg * rawBruto
            ' Example: weights 12000 and 4000, refaksi 2, harga 2500, bongkar 50, ampera 25500
            ' give bruto 8000, potongan 160, netto 7840, kotor 19,600,000, bongkar 400,000 and
            ' 19,174,500 before rounding.
            Dim rawHrgBrs As Decimal = rawHtrTim - rawTotBkr - rawAmpera
            ' Whole thousands with midpoints away from zero: 19,174,500 becomes 19,175,000, and
            ' -1,500 becomes -2,000.
            rawHrgBrs = Math.Round(rawHrgBrs / 1000, MidpointRounding.AwayFromZero) * 1000

            FormatHelper.ToCurrencyTextBox(tBrutoTim, rawBruto)
            FormatHelper.ToCurrencyTextBox(tPotonganTim, rawPotongan)
            FormatHelper.ToCurrencyTextBox(tNettoTim, rawNetto)
            FormatHelper.ToCurrencyTextBox(tHargaKtrTim, rawHtrTim)
            FormatHelper.ToCurrencyTextBox(tTotBkrTim, rawTotBkr)
            FormatHelper.ToCurrencyTextBox(tHargaBrsTim, rawHrgBrs)
        Catch ex As Exception
            ' A failure shows a message box, and result boxes not yet written keep their old text.
            MsgBox("Gagal hitung: " & ex.Message)
        End Try
    End Sub

End Class
