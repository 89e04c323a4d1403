' Builds a weighing report from the SQLite table TblTimbang and either shows it as a paged print
' preview or writes it as a semicolon-separated file on the desktop. The report can be filtered by
' a date range, a sender range, a product-code range and a status range. The form walks the user
' through these filters in a fixed order: pressing Enter in a field disables it and enables or
' pops up the next one, ending with the print and export buttons. Both buttons first call
' LoadLaporan, which fills the shared table dtLaporan sorted by product name and then date.
' PreviewLaporan and pd_PrintPage then draw it page by page, using the fields mRow, noUrut and
' lastGroup and the running sums, while ExportExcel keeps its own local counters. Rows are grouped
' by product name, with a subtotal after each group and a grand total at the end.
Imports System.Data.SQLite
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO

Public Class flaporan

    ''' <summary>
    ''' Opened once by Koneksi when the form loads and used by every query after that; no method of
    ''' this class closes it.
    ''' </summary>
    Private conn As SQLiteConnection
    ''' <summary>
    ''' Holds the result of the last LoadLaporan, replaced there by a sorted copy; both the printer
    ''' and the exporter read it.
    ''' </summary>
    Private dtLaporan As New DataTable
    ''' <summary>
    ''' WithEvents lets pd_PrintPage handle its PrintPage event; paper size, margins and orientation
    ''' are set again before each preview.
    ''' </summary>
    Private WithEvents pd As New Drawing.Printing.PrintDocument()
    Private ppd As New PrintPreviewDialog()
    ''' <summary>
    ''' Index of the next dtLaporan row to draw. It keeps its value between PrintPage calls, so a
    ''' new page resumes where the previous one stopped.
    ''' </summary>
    Private mRow As Integer = 0
    ''' <summary>
    ''' Running number shown in the NO column; it restarts at 1 for each product group.
    ''' </summary>
    Private noUrut As Integer = 1
    ''' <summary>
    ''' Product name of the group being printed; an empty value means no group has started yet.
    ''' </summary>
    Private lastGroup As String = ""

    ''' <summary>
    ''' Per-group sums of bruto, netto and total price; CetakSubTotal clears them after it prints
    ''' each group.
    ''' </summary>
    Private subBruto As Double
    Private subNetto As Double
    Private subTotal As Double
    ''' <summary>
    ''' Sums over all printed rows; they are cleared only by ResetTotals or at the end of the last
    ''' page.
    ''' </summary>
    Private grandBruto As Double
    Private grandNetto As Double
    Private grandTotal As Double

    Sub Koneksi()
        ' The database file is looked up in the folder of the executable.
        Dim dbPath As String = Path.Combine(Application.StartupPath, "dbtimbang.sqlite")
        conn = New SQLiteConnection("Data Source=" & dbPath)
        conn.Open()
    End Sub

    Private Sub flaporan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Koneksi()
        ' Both dates start at today in dd-MM-yyyy, the same format that the KeyDown handlers and
        ' LoadLaporan parse.
        dTgl1.Text = DateTime.Now.ToString("dd-MM-yyyy", CultureInfo.InvariantCulture)
        dTgl2.Text = DateTime.Now.ToString("dd-MM-yyyy", CultureInfo.InvariantCulture)

        dTgl1.Enabled = True
        ' Only the first date accepts input; every other filter field, the pick lists and both
        ' buttons stay off until the Enter chain reaches them.
        dTgl2.Enabled = False
        tPengirim1.Enabled = False
        tPengirim2.Enabled = False
        tBarang1.Enabled = False
        tBarang2.Enabled = False
        tStatus1.Enabled = False
        tStatus2.Enabled = False

        DGBarang1.Visible = False
        DGBarang2.Visible = False
        DGStatus1.Visible = False
        DGStatus2.Visible = False

        btnCetak.Visible = False
        btnExport.Visible = False
    End Sub

    '============================= Tanggal ========================================
    Private Sub dTgl1_KeyDown(sender As Object,
                          e As KeyEventArgs) Handles dTgl1.KeyDown
        ' Only Enter moves on to the next field; other keys just edit the text.
        If e.KeyCode <> Keys.Enter Then Exit Sub

        Dim d1 As DateTime

        ' The invariant culture and exact pattern accept only two-digit day, two-digit month and
        ' four-digit year joined by dashes. A rejected text leaves the field enabled so the user
        ' can retype it.
        If DateTime.TryParseExact(dTgl1.Text, "dd-MM-yyyy",
                                  CultureInfo.InvariantCulture,
                                  DateTimeStyles.None,
                                  d1) = True Then
            dTgl1.Enabled = False
            dTgl2.Enabled = True
            dTgl2.Focus()
        Else
            MessageBox.Show("Format tanggal tidak valid")
        End If
    End Sub

    Private Sub dTgl2_KeyDown(sender As Object,
                          e As KeyEventArgs) Handles dTgl2.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub

        Dim d2 As DateTime

        ' Same check as the first date; on success, focus passes to the first sender box.
        If DateTime.TryParseExact(dTgl2.Text, "dd-MM-yyyy",
                                  CultureInfo.InvariantCulture,
                                  DateTimeStyles.None,
                                  d2) = True Then
            dTgl2.Enabled = False
            tPengirim1.Enabled = True
            tPengirim1.Focus()
        Else
            MessageBox.Show("Format tanggal tidak valid")
        End If
    End Sub
'=============================================== Pengirim ================================
    Private Sub tPengirim1_KeyDown(sender As Object,
                                e As KeyEventArgs) Handles tPengirim1.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub

        ' Blank names are refused, because LoadLaporan adds the sender filter only when both
        ' bounds are non-blank.
        If tPengirim1.Text.Trim() = "" Then
            MessageBox.Show("Pengirim tidak boleh kosong.")
            Exit Sub
        End If

        ' Uppercasing here means the SQL comparison in LoadLaporan uses the uppercase form of what
        ' was typed.
        tPengirim1.Text = tPengirim1.Text.ToUpper()

        tPengirim1.Enabled = False
        tPengirim2.Enabled = True
        tPengirim2.Focus()
    End Sub

    ' ========= PENGIRIM 2 =========
    Private Sub tPengirim2_KeyDown(sender As Object,
                                e As KeyEventArgs) Handles tPengirim2.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub

        If tPengirim2.Text.Trim() = "" Then
            MessageBox.Show("Pengirim tidak boleh kosong.")
            Exit Sub
        End If

        tPengirim2.Text = tPengirim2.Text.ToUpper()
        tPengirim2.Enabled = False
        ' After the second sender, the product list pops up under tBarang1 and takes focus, so the
        ' arrow keys and Enter act on the list.
        LoadBarang(DGBarang1)

        DGBarang1.Size = New Size(300, 150)
        DGBarang1.Left = tBarang1.Left
        DGBarang1.Top = tBarang1.Bottom + 5

        DGBarang1.Visible = True
        DGBarang1.Focus()
    End Sub

    ''' <summary>
    ''' Fills the given grid with every product code and name. It is called once for each of the two
    ''' product pickers, and each call gets its own new table.
    ''' </summary>
    Sub LoadBarang(dg As DataGridView)
        Dim da As New SQLiteDataAdapter(
        "SELECT fKodeBrg, fNamaBrg FROM TblBarang", conn)
        Dim dt As New DataTable
        da.Fill(dt)
        ' Without the blank new row, Enter can only pick a stored row.
        dg.AllowUserToAddRows = False
        dg.DataSource = dt
    End Sub

    Private Sub DGBarang1_KeyDown(sender As Object,
                              e As KeyEventArgs) Handles DGBarang1.KeyDown

        ' The code goes to tKodeBarang1, which LoadLaporan uses, and the name goes to tBarang1 for
        ' display; then the second picker opens under tBarang2.
        If e.KeyCode = Keys.Enter AndAlso DGBarang1.CurrentRow IsNot Nothing Then
            tKodeBarang1.Text = DGBarang1.CurrentRow.Cells("fKodeBrg").Value.ToString()
            tBarang1.Text = DGBarang1.CurrentRow.Cells("fNamaBrg").Value.ToString()
            DGBarang1.Visible = False
            LoadBarang(DGBarang2)
            DGBarang2.Size = New Size(300, 150)
            DGBarang2.Left = tBarang2.Left
            DGBarang2.Top = tBarang2.Bottom + 5

            DGBarang2.Visible = True
            DGBarang2.Focus()
        End If

    End Sub
    Private Sub DGBarang2_KeyDown(sender As Object,
                              e As KeyEventArgs) Handles DGBarang2.KeyDown

        ' The second product bound is taken the same way, and then the first status picker opens
        ' under tStatus1.
        If e.KeyCode = Keys.Enter AndAlso DGBarang2.CurrentRow IsNot Nothing Then
            tKodeBarang2.Text = DGBarang2.CurrentRow.Cells("fKodeBrg").Value.ToString()
            tBarang2.Text = DGBarang2.CurrentRow.Cells("fNamaBrg").Value.ToString()
            DGBarang2.Visible = False
            LoadStatus(DGStatus1)
            DGStatus1.Size = New Size(300, 150)
            DGStatus1.Left = tStatus1.Left
            DGStatus1.Top = tStatus1.Bottom + 5

            DGStatus1.Visible = True
            DGStatus1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Works like LoadBarang but lists only the status texts.
    ''' </summary>
    Sub LoadStatus(dg As DataGridView)
        Dim da As New SQLiteDataAdapter(
        "SELECT fStatus FROM TblStatus", conn)
        Dim dt As New DataTable
        da.Fill(dt)
        ' Without the blank new row, Enter can only pick a stored row.
        dg.AllowUserToAddRows = False
        dg.DataSource = dt
    End Sub

    Private Sub DGStatus1_KeyDown(sender As Object,
                              e As KeyEventArgs) Handles DGStatus1.KeyDown

        If e.KeyCode <> Keys.Enter Then Exit Sub

        ' Enter copies the chosen status text and opens the second status list under tStatus2.
        tStatus1.Text = DGStatus1.CurrentRow.Cells("fStatus").Value.ToString()
        DGStatus1.Visible = False

        LoadStatus(DGStatus2)
        DGStatus2.Size = New Size(300, 150)
        DGStatus2.Left = tStatus2.Left
        DGStatus2.Top = tStatus2.Bottom + 5

        DGStatus2.Visible = True
        DGStatus2.Focus()
    End Sub

    Private Sub DGStatus2_KeyDown(sender As Object,
                          e As KeyEventArgs) Handles DGStatus2.KeyDown

        If e.KeyCode <> Keys.Enter Then Exit Sub

        tStatus2.Text = DGStatus2.CurrentRow.Cells("fStatus").Value.ToString()
        DGStatus2.Visible = False
        ' Last step of the chain: both action buttons appear and the print button takes focus.
        btnCetak.Visible = True
        btnExport.Visible = True
        btnCetak.Focus()
    End Sub

    ''' <summary>False when the query fails, so neither preview nor export runs on its table.</summary>
    Public Function LoadLaporan() As Boolean
        Dim berhasil As Boolean = True
        Try
            ' fBeratTim2 <> 0 keeps only records that have a second weighing. Each filter below is
            ' appended with AND and binds its values as parameters.
            Dim sql As String = "SELECT * FROM TblTimbang WHERE fBeratTim2 <> 0 "
            Dim cmd As New SQLiteCommand()
            cmd.Connection = conn

            ' A filter applies only when both of its bounds are non-blank.
            If dTgl1.Text.Trim() <> "" AndAlso dTgl2.Text.Trim() <> "" Then
                Dim d1 As Date = DateTime.ParseExact(dTgl1.Text, "dd-MM-yyyy", CultureInfo.InvariantCulture)
                Dim d2 As Date = DateTime.ParseExact(dTgl2.Text, "dd-MM-yyyy", CultureInfo.InvariantCulture)

                ' Bounds are rewritten as yyyy-MM-dd, the form that pd_PrintPage parses from
                ' fTanggalTim1, so BETWEEN compares the text in date order and includes both end
                ' days.
                sql &= " AND (fTanggalTim1 BETWEEN @tgl1 AND @tgl2) "
                cmd.Parameters.AddWithValue("@tgl1", d1.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture))
                cmd.Parameters.AddWithValue("@tgl2", d2.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture))
            End If

            If tPengirim1.Text.Trim() <> "" AndAlso tPengirim2.Text.Trim() <> "" Then
                Dim pP1 As String = tPengirim1.Text.Trim()
                Dim pP2 As String = tPengirim2.Text.Trim()

                ' Each bound is compared with the same number of leading characters of
                ' fPengirimTim, so it works as a prefix. With bounds "AB" and "CD", sender "BXYZ"
                ' gives "BX" for both tests and is kept, and "CDE" gives "CD" <= "CD" and is kept
                ' too.
                sql &= " AND (SUBSTR(fPengirimTim, 1, @lenP1) >= @p1 AND SUBSTR(fPengirimTim, 1, @lenP2) <= @p2)"

                cmd.Parameters.AddWithValue("@p1", pP1)
                cmd.Parameters.AddWithValue("@lenP1", pP1.Length)
                cmd.Parameters.AddWithValue("@p2", pP2)
                cmd.Parameters.AddWithValue("@lenP2", pP2.Length)
            End If

            If tKodeBarang2.Text.Trim() <> "" AndAlso tKodeBarang2.Text.Trim() <> "" Then
                ' Codes are compared as text, with both bounds included.
                sql &= " AND (fKodeBrgTim BETWEEN @b1 AND @b2)"
                cmd.Parameters.AddWithValue("@b1", tKodeBarang1.Text.Trim())
                cmd.Parameters.AddWithValue("@b2", tKodeBarang2.Text.Trim())
            End If

            If tStatus1.Text.Trim() <> "" AndAlso tStatus2.Text.Trim() <> "" Then
                ' Only the first character of each status is used. Bounds whose texts start with
                ' "A" and "C" therefore keep rows whose status starts with A, B or C.
                Dim s1 As String = Strings.Left(tStatus1.Text.Trim(), 1)
                Dim s2 As String = Strings.Left(tStatus2.Text.Trim(), 1)

                sql &= " AND (SUBSTR(fStatusTim, 1, @lenS1) >= @s1 AND SUBSTR(fStatusTim, 1, @lenS2) <= @s2)"

                cmd.Parameters.AddWithValue("@s1", s1)
                cmd.Parameters.AddWithValue("@lenS1", s1.Length)
                cmd.Parameters.AddWithValue("@s2", s2)
                cmd.Parameters.AddWithValue("@lenS2", s2.Length)
            End If

            cmd.CommandText = sql

            Dim da As New SQLiteDataAdapter(cmd)
            ' Clear drops the previous rows but keeps the columns, which Fill matches by name.
            dtLaporan.Clear()
            da.Fill(dtLaporan)

            If dtLaporan.Rows.Count = 0 Then
                MsgBox("Data tidak ditemukan untuk kriteria tersebut.", vbInformation)
                ' Exit Try skips the sort when the result is empty.
                Exit Try
            End If

            ' Sorting by product name and then date puts each group's rows together, which the
            ' group breaks in pd_PrintPage and ExportExcel depend on. ToTable turns that order
            ' into the table's own row order.
            Dim dv As DataView = dtLaporan.DefaultView
            dv.Sort = "fNamaBrgTim ASC, fTanggalTim1 ASC"
            dtLaporan = dv.ToTable()

        Catch ex As Exception
            MsgBox("Terjadi kesalahan SQL: " & ex.Message, vbCritical)
            berhasil = False
        End Try
        ' Whatever the outcome, the chain is reset: only the first date is enabled again and both
        ' buttons hide, so the next report starts from the date fields. The earlier texts stay in
        ' the fields.
        dTgl1.Enabled = True
        btnCetak.Visible = False
        btnExport.Visible = False
        Return berhasil
    End Function

    Public Sub PreviewLaporan()
        ' Restart from the first row with fresh totals so every preview covers the whole table,
        ' also after a print that stopped before its last page.
        mRow = 0
        noUrut = 1
        lastGroup = ""
        ResetTotals()
        ' PaperSize is in hundredths of an inch, so this is 8.5 by 13 inches. In landscape the
        ' page is 1300 wide and 850 tall, and margins of 50 give MarginBounds from 50 to 1250
        ' across and 50 to 800 down.
        Dim customPaper = New Printing.PaperSize("F4", 850, 1300)
        pd.DefaultPageSettings.PaperSize = customPaper
        pd.DefaultPageSettings.Margins = New Printing.Margins(50, 50, 50, 50)
        pd.DefaultPageSettings.Landscape = True

        ppd.Document = pd
        ppd.WindowState = FormWindowState.Maximized
        ppd.PrintPreviewControl.Zoom = 1.0 ' Set zoom supaya terlihat penuh 

        ' The preview renders pages by raising PrintPage again and again until HasMorePages is
        ' False.
        ppd.ShowDialog()
    End Sub

    Private Sub pd_PrintPage(ByVal sender As Object,
        ByVal e As Drawing.Printing.PrintPageEventArgs) Handles pd.PrintPage

        Dim fontHeader As New Font("Arial", 12, FontStyle.Bold)
        Dim fontNamaPerush As New Font("Arial", 7, FontStyle.Bold)
        Dim fontHead As New Font("Arial", 7, FontStyle.Regular)
        Dim fontTitle As New Font("Arial", 8, FontStyle.Bold)
        Dim fontSub As New Font("Arial", 8, FontStyle.Bold)
        Dim fontKecil As New Font("Arial", 7, FontStyle.Italic)
        Dim fNamaPerusahaan As New Font("Arial", 10, FontStyle.Regular)
        Dim g As Graphics = e.Graphics
        Dim left As Integer = e.MarginBounds.Left
        Dim right As Integer = e.MarginBounds.Right
        ' Every page draws from MarginBounds.Top, so the header and the column titles repeat on
        ' each page.
        Dim y As Integer = e.MarginBounds.Top

        ' Sort data sekali di awal jika belum
        If mRow = 0 Then
            Dim dv As DataView = dtLaporan.DefaultView
            dv.Sort = "fNamaBrgTim ASC, fTanggalTim1 ASC"
            dtLaporan = dv.ToTable()
        End If

        ' ==================== HEADER ====================
        Dim NamaPerusahaan As String = fmainmenu.vNamaPrs
        Dim desa As String = fmainmenu.vDesa & ", " & fmainmenu.vKec
        Dim kota As String = fmainmenu.vKab & ", " & fmainmenu.vProv
        Dim desakacprov As String = desa & ", " & kota
        Dim npp As String = fmainmenu.VNamaoprtim
        g.DrawString(NamaPerusahaan, fontHeader, Brushes.Black, left, y)
        y += 25
        g.DrawString(desakacprov, fNamaPerusahaan, Brushes.Black, left, y)
        y += 40

        g.DrawString("LAPORAN TIMBANGAN PER BARANG", fontHeader, Brushes.Black, left, y)
        y += 25
        ' The period shows the date boxes' text exactly as it was typed.
        g.DrawString("Periode: " & dTgl1.Text & " s/d " & dTgl2.Text, fontHead, Brushes.Black, left, y)
        y += 20

        ' ==================== KOLOM ====================
        Dim x0 As Integer = left           ' NO
        Dim x1 As Integer = x0 + 25       ' NO NOTA
        Dim x2 As Integer = x1 + 60       ' NOPOL
        Dim x3 As Integer = x2 + 70       ' PENGIRIM
        Dim x4 As Integer = x3 + 120       ' TANGGAL
        Dim xTm1 As Integer = x4 + 130     ' TIMB 1 (right)
        Dim xTm2 As Integer = xTm1 + 70    ' TIMB 2 (right)
        Dim xBru As Integer = xTm2 + 60    ' BRUTO (right)
        Dim xRef As Integer = xBru + 50    ' REF (right)
        Dim xPt As Integer = xRef + 50     ' POT (right)
        Dim xNet As Integer = xPt + 60     ' NETTO (right)
        Dim xHrg As Integer = xNet + 65    ' HARGA (right)
        Dim xHko As Integer = xHrg + 70    ' H.KOTOR (right)
        Dim xBon As Integer = xHko + 65    ' BONGKAR (right)
        Dim xAmp As Integer = xBon + 65    ' AMPERA (right)
        Dim xTot As Integer = xAmp + 100    ' TOTAL (right)
        Dim xSts As Integer = xTot + 80    ' STATUS (right)
        Dim xCst As Integer = xSts + 30    ' Cst (right)

        g.DrawLine(Pens.Black, left, y, right, y)
        y += 4

        g.DrawString("NO", fontNamaPerush, Brushes.Black, x0, y)
        g.DrawString("NO NOTA", fontNamaPerush, Brushes.Black, x1, y)
        g.DrawString("NOPOL", fontNamaPerush, Brushes.Black, x2, y)
        g.DrawString("PENGIRIM", fontNamaPerush, Brushes.Black, x3, y)
        g.DrawString("TANGGAL", fontNamaPerush, Brushes.Black, x4, y)
        DrawRightAlign(g, "TIMB 1", fontNamaPerush, xTm1, y)
        DrawRightAlign(g, "TIMB 2", fontNamaPerush, xTm2, y)
        DrawRightAlign(g, "BRUTO", fontNamaPerush, xBru, y)
        DrawRightAlign(g, "REF", fontNamaPerush, xRef, y)
        DrawRightAlign(g, "POT", fontNamaPerush, xPt, y)
        DrawRightAlign(g, "NETTO", fontNamaPerush, xNet, y)
        DrawRightAlign(g, "HRG/KG", fontNamaPerush, xHrg, y)
        DrawRightAlign(g, "H.KOTOR", fontNamaPerush, xHko, y)
        DrawRightAlign(g, "BONGKAR", fontNamaPerush, xBon, y)
        DrawRightAlign(g, "AMPERA", fontNamaPerush, xAmp, y)
        DrawRightAlign(g, "TOTAL", fontNamaPerush, xTot, y)
        DrawRightAlign(g, "STATUS", fontNamaPerush, xSts, y)
        DrawRightAlign(g, "Cst", fontNamaPerush, xCst, y)

        ' The header block always ends at y 184: 50 top, plus 25, 40, 25, 20, 4, 12 and 8.
        y += 12
        g.DrawLine(Pens.Black, left, y, right, y)
        y += 8

        ' ==================== PRINT DATA ====================
        While mRow < dtLaporan.Rows.Count
            Dim row As DataRow = dtLaporan.Rows(mRow)
            Dim currentGroup As String = row("fNamaBrgTim").ToString()

            ' Logika Cetak Sub Total
            If lastGroup <> "" AndAlso lastGroup <> currentGroup Then
                CetakSubTotal(g, lastGroup, y, left, right, fontNamaPerush, xBru, xNet, xTot)
                y += 10
                noUrut = 1 ' Reset nomor urut per grup
            End If

            ' A heading is drawn whenever the name changes, including on the first row. A group
            ' that continues onto a new page gets no new heading, because lastGroup keeps its
            ' value. Rows with an empty product name never trigger a heading, and their sums go
            ' into the next group's subtotal.
            If lastGroup <> currentGroup Then
                y += 5
                g.DrawString("JENIS BARANG: " & currentGroup.ToUpper(), fontTitle, Brushes.Blue, left, y)
                y += 15
                lastGroup = currentGroup
            End If

            ' DRAW DATA 
            g.DrawString(noUrut.ToString(), fontHead, Brushes.Black, x0, y)
            ' The nota number is padded to seven digits, so 42 becomes 0000042; longer values are
            ' left as they are.
            g.DrawString(row("fNomorTim").ToString().PadLeft(7, "0"c), fontHead, Brushes.Black, x1, y)
            g.DrawString(row("fNopolTim").ToString(), fontHead, Brushes.Black, x2, y)

            Dim namaPengirim As String = row("fPengirimTim").ToString()
            ' Names over 15 characters are cut to 13 plus "..", so the cell never exceeds 15
            ' characters; a name of exactly 15 is kept whole.
            If namaPengirim.Length > 15 Then namaPengirim = namaPengirim.Substring(0, 13) & ".."
            g.DrawString(namaPengirim, fontHead, Brushes.Black, x3, y)

            ' fTanggalTim1 must be stored as yyyy-MM-dd text; any other form makes ParseExact
            ' throw during the print run.
            Dim xtanggal As DateTime = DateTime.ParseExact(row("fTanggalTim1").ToString(), "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture)
            g.DrawString(xtanggal.ToString("dd:MM:yyyy", System.Globalization.CultureInfo.InvariantCulture), fontHead, Brushes.Black, x4, y)
            ' The #,##0 pattern rounds to whole numbers with the current culture's group
            ' separator; only REF keeps two decimals.
            DrawRightAlign(g, Format(row("fBeratTim1"), "#,##0"), fontHead, xTm1, y)
            DrawRightAlign(g, Format(row("fBeratTim2"), "#,##0"), fontHead, xTm2, y)
            DrawRightAlign(g, Format(row("fBrutoTim"), "#,##0"), fontHead, xBru, y)
            DrawRightAlign(g, Format(row("fRefaksiTim"), "#,##0.00"), fontHead, xRef, y)
            DrawRightAlign(g, Format(row("fPotonganTim"), "#,##0"), fontHead, xPt, y)
            DrawRightAlign(g, Format(row("fNettoTim"), "#,##0"), fontHead, xNet, y)
            DrawRightAlign(g, Format(row("fHargakgTim"), "#,##0"), fontHead, xHrg, y)
            DrawRightAlign(g, Format(row("fHargaKtrTim"), "#,##0"), fontHead, xHko, y)
            DrawRightAlign(g, Format(row("fTotBkrTim"), "#,##0"), fontHead, xBon, y)
            DrawRightAlign(g, Format(row("fAmperaTim"), "#,##0"), fontHead, xAmp, y)
            DrawRightAlign(g, Format(row("fHargaBrsTim"), "#,##0"), fontHead, xTot, y)
            DrawRightAlign(g, row("fStatusTim").ToString(), fontHead, xSts, y)
            DrawRightAlign(g, row("fCst").ToString(), fontHead, xCst, y)

            ' Akumulasi Nilai
            subBruto += CDbl(row("fBrutoTim"))
            subNetto += CDbl(row("fNettoTim"))
            subTotal += CDbl(row("fHargaBrsTim"))

            ' Each value is added twice: to the group sums, which CetakSubTotal clears, and to the
            ' grand sums, which last for the whole run.
            grandBruto += CDbl(row("fBrutoTim"))
            grandNetto += CDbl(row("fNettoTim"))
            grandTotal += CDbl(row("fHargaBrsTim"))
            y += 15
            ' mRow and noUrut advance before the page check, so no row is drawn twice.
            mRow += 1
            noUrut += 1

            ' Page break check
            If y > (e.MarginBounds.Bottom - 100) Then
                ' Returning with HasMorePages set to True makes the preview raise PrintPage again
                ' for the next page.
                e.HasMorePages = True
                Return
            End If
        End While

        ' Cetak sub total terakhir dan grand total setelah loop selesai
        If lastGroup <> "" Then
            CetakSubTotal(g, lastGroup, y, left, right, fontNamaPerush, xBru, xNet, xTot)
            y += 10
        End If

        ' Cetak Grand Total Keseluruhan
        CetakGrandTotal(g, y, left, right, fontSub, xBru, xNet, xTot)

        ' The state is reset after the last page, as well as when a preview starts. Printing from the
        ' preview dialog runs the document again from the first page, and without this reset it
        ' would start at the end of the table with doubled totals.
        e.HasMorePages = False
        mRow = 0
        noUrut = 1
        lastGroup = ""
        subBruto = 0
        subNetto = 0
        subTotal = 0
        grandBruto = 0
        grandNetto = 0
        grandTotal = 0
        y += 20
        ' The footer with the print time appears only on the last page.
        g.DrawString("Dicetak pada: " & DateTime.Now.ToString("dd/MM/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture) & " | Halaman Selesai", fontKecil, Brushes.Black, left, y)
    End Sub

    '=================== (( SUB GRUP )) =================== 
    Private Sub CetakSubTotal(g As Graphics, namaGrup As String, ByRef y As Integer,
                          left As Integer, right As Integer, font As Font,
                          xBru As Integer, xNet As Integer, xTot As Integer)

        ' y is ByRef, so the caller's cursor moves by the 20 units drawn here. Clearing the group
        ' sums at the end makes the next group start from zero.
        y += 2
        g.DrawLine(Pens.Gray, left, y, right, y)
        y += 3

        ' The label sits 150 to the right of the left margin, and the three sums are right-aligned
        ' under BRUTO, NETTO and TOTAL.
        g.DrawString("TOTAL " & namaGrup.ToUpper(), font, Brushes.Black, left + 150, y)
        DrawRightAlign(g, Format(subBruto, "#,##0"), font, xBru, y)
        DrawRightAlign(g, Format(subNetto, "#,##0"), font, xNet, y)
        DrawRightAlign(g, Format(subTotal, "#,##0"), font, xTot, y)

        y += 15
        g.DrawLine(Pens.Black, left, y, right, y)

        ' Reset subtotal
        subBruto = 0
        subNetto = 0
        subTotal = 0
    End Sub

    ' =================== (( GRAND TOTAL )) =================== 
    Private Sub CetakGrandTotal(g As Graphics, ByRef y As Integer,
                            left As Integer, right As Integer, font As Font,
                            xBru As Integer, xNet As Integer, xTot As Integer)

        y += 5
        Dim penTebal As New Pen(Color.Black, 2)
        g.DrawLine(penTebal, left, y, right, y)
        y += 5

        g.DrawString("GRAND TOTAL KESELURUHAN", font, Brushes.DarkRed, left + 100, y)
        DrawRightAlign(g, Format(grandBruto, "#,##0"), font, xBru, y)
        DrawRightAlign(g, Format(grandNetto, "#,##0"), font, xNet, y)
        DrawRightAlign(g, Format(grandTotal, "#,##0"), font, xTot, y)
        y += 15
        g.DrawLine(penTebal, left, y, right, y)
        penTebal.Dispose()
    End Sub

    ''' <summary>
    ''' Clears all six sums; PreviewLaporan calls it so that a preview never starts with totals from
    ''' an earlier run.
    ''' </summary>
    Private Sub ResetTotals()
        subBruto = 0
        subNetto = 0
        subTotal = 0
        grandBruto = 0
        grandNetto = 0
        grandTotal = 0
    End Sub
    Private Sub DrawRightAlign(g As Graphics, text As String, font As Font, xRight As Single, y As Single)
        ' The text is drawn so that it ends at xRight: a text 30 wide with xBru at 585 starts at
        ' 555.
        Dim size As SizeF = g.MeasureString(text, font)
        g.DrawString(text, font, Brushes.Black, xRight - size.Width, y)
    End Sub

    Public Sub ExportExcel()
        Try
            ' Sorts again by product and then date so that groups are contiguous. It follows the
            ' same grouping rules as pd_PrintPage but uses local counters, so an export leaves the
            ' print state untouched.
            Dim dv As DataView = dtLaporan.DefaultView
            dv.Sort = "fNamaBrgTim ASC, fTanggalTim1 ASC"
            Dim dtSorted As DataTable = dv.ToTable()

            ' The file name carries the time down to the second. Two exports in the same second
            ' use the same path, and WriteAllText replaces the earlier file.
            Dim path As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\Laporan_Timbang" & Format(Now, "_yyyy-MM-dd_HHmmss") & ".csv"
            Dim sb As New System.Text.StringBuilder
            Dim sep As String = ";"

            Dim headers() As String = {"NO", "NO NOTA", "NOPOL", "PENGIRIM", "TANGGAL", "TIMB 1", "TIMB 2", "BRUTO", "REF", "POT", "NETTO", "HRG/KG", "H.KOTOR", "BONGKAR", "AMPERA", "TOTAL", "STATUS", "Cst"}
            sb.AppendLine(String.Join(sep, headers))

            Dim lastGroup As String = ""
            Dim subB As Double = 0, subN As Double = 0, subT As Double = 0
            Dim grandB As Double = 0, grandN As Double = 0, grandT As Double = 0
            Dim noUrut As Integer = 1

            For i As Integer = 0 To dtSorted.Rows.Count - 1
                Dim row As DataRow = dtSorted.Rows(i)
                Dim currentGroup As String = row("fNamaBrgTim").ToString()

                If lastGroup <> "" AndAlso lastGroup <> currentGroup Then
                    ' The leading separator leaves NO empty and puts the label under NO NOTA. Six
                    ' more separators put subB under BRUTO (column 8), three more put subN under
                    ' NETTO (11), and five more put subT under TOTAL (16).
                    sb.AppendLine($"{sep}TOTAL {lastGroup.ToUpper()}{sep}{sep}{sep}{sep}{sep}{sep}{subB}{sep}{sep}{sep}{subN}{sep}{sep}{sep}{sep}{sep}{subT}")
                    sb.AppendLine()
                    noUrut = 1
                    subB = 0 : subN = 0 : subT = 0
                End If

                ' The colon joins two statements on the If line, so lastGroup is set only when the
                ' name changes.
                If lastGroup <> currentGroup Then sb.AppendLine("JENIS BARANG: " & currentGroup.ToUpper()) : lastGroup = currentGroup

                Dim formattedDate As String = ""
                ' A date not in yyyy-MM-dd form is written as stored instead of stopping the
                ' export.
                Try
                    formattedDate = DateTime.ParseExact(row("fTanggalTim1").ToString(), "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture).ToString("dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
                Catch
                    formattedDate = row("fTanggalTim1").ToString()
                End Try

                ' Apostrophe untuk memaksa Excel membaca sebagai teks
                Dim data As New List(Of String) From {
                    noUrut.ToString(),
                    "'" & row("fNomorTim").ToString().PadLeft(7, "0"c),
                    row("fNopolTim").ToString(),
                    row("fPengirimTim").ToString(),
                    formattedDate,
                    row("fBeratTim1").ToString(),
                    row("fBeratTim2").ToString(),
                    row("fBrutoTim").ToString(),
                    row("fRefaksiTim").ToString(),
                    row("fPotonganTim").ToString(),
                    row("fNettoTim").ToString(),
                    row("fHargakgTim").ToString(),
                    row("fHargaKtrTim").ToString(),
                    row("fTotBkrTim").ToString(),
                    row("fAmperaTim").ToString(),
                    row("fHargaBrsTim").ToString(),
                    row("fStatusTim").ToString(),
                    row("fCst").ToString()
                }

                ' Values are written with ToString and no number pattern, so numbers use the
                ' culture's decimal symbol and carry no group separators.
                sb.AppendLine(String.Join(sep, data))

                subB += CDbl(row("fBrutoTim")) : subN += CDbl(row("fNettoTim")) : subT += CDbl(row("fHargaBrsTim"))
                grandB += CDbl(row("fBrutoTim")) : grandN += CDbl(row("fNettoTim")) : grandT += CDbl(row("fHargaBrsTim"))
                noUrut += 1
            Next

            ' Closing subtotal for the last group, followed by the grand total in the same column
            ' layout.
            sb.AppendLine($"{sep}TOTAL {lastGroup.ToUpper()}{sep}{sep}{sep}{sep}{sep}{sep}{subB}{sep}{sep}{sep}{subN}{sep}{sep}{sep}{sep}{sep}{subT}")
            sb.AppendLine()
            sb.AppendLine($"{sep}GRAND TOTAL KESELURUHAN{sep}{sep}{sep}{sep}{sep}{sep}{grandB}{sep}{sep}{sep}{grandN}{sep}{sep}{sep}{sep}{sep}{grandT}")

            ' The file is written only after the whole text is built, so an exception before this
            ' line leaves no file.
            File.WriteAllText(path, sb.ToString())
            MessageBox.Show("Export Berhasil ke Desktop!")
        Catch ex As Exception
            MessageBox.Show("Gagal: " & ex.Message)
        End Try
    End Sub

    Private Sub btnCetak_Click(sender As Object, e As EventArgs) Handles btnCetak.Click
        ' Each click reloads the table with the current field values before previewing; if the
        ' query fails, nothing is shown.
        If LoadLaporan() Then PreviewLaporan()
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ' The export button follows the same pattern: reload first, then write the file only if
        ' loading succeeded.
        If LoadLaporan() Then ExportExcel()
    End Sub
End Class
