Imports System.Drawing.Printing
Imports System.Reflection

''' <summary>Laporan (flaporan): the ranges of LoadLaporan, the CSV export and the print run.</summary>
Public Class LaporanTests

    ''' <summary>
    ''' Seven rows, of which only 1 and 2 pass all the filters set below: row 3's sender ZAINAL is
    ''' outside A to C, row 4 is in February, row 5 has a second weight of 0, row 6 has item B03 and
    ''' row 7 has status TITIP.
    ''' </summary>
    Private Shared Function LaporanTerisi() As flaporan
        TransaksiAdminTests.TambahTimbang(1, "2026-01-05")
        TransaksiAdminTests.TambahTimbang(2, "2026-01-06", "KARET", "CAHYO", "BELUM LUNAS", kodeBarang:="B02")
        TransaksiAdminTests.TambahTimbang(3, "2026-01-07", pengirim:="ZAINAL")
        TransaksiAdminTests.TambahTimbang(4, "2026-02-01")
        TransaksiAdminTests.TambahTimbang(5, "2026-01-05", berat2:=0)
        TransaksiAdminTests.TambahTimbang(6, "2026-01-05", "KOPI", kodeBarang:="B03")
        TransaksiAdminTests.TambahTimbang(7, "2026-01-05", status:="TITIP")
        Dim f As New flaporan()
        f.Show()
        f.dTgl1.Text = "01-01-2026"
        f.dTgl2.Text = "31-01-2026"
        f.tPengirim1.Text = "A"
        f.tPengirim2.Text = "C"
        f.tKodeBarang1.Text = "B01"
        f.tKodeBarang2.Text = "B02"
        f.tStatus1.Text = "BELUM LUNAS"
        f.tStatus2.Text = "LUNAS"
        f.LoadLaporan()
        Return f
    End Function

    <Fact>
    Public Sub Export_RentangDanTotalPerBarang()
        Jalankan(Sub()
                     Dim desktop = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                     Directory.CreateDirectory(desktop)
                     ' Old exports are deleted first so that Single finds only the file written by
                     ' this run.
                     For Each lama In Directory.GetFiles(desktop, "Laporan_Timbang*.csv")
                         File.Delete(lama)
                     Next
                     LaporanTerisi().ExportExcel()
                     Assert.Equal({"Export Berhasil ke Desktop!"}, Pesan)
                     Dim baris = File.ReadAllLines(Directory.GetFiles(desktop, "Laporan_Timbang*.csv").Single())
                     ' Groups are ordered by item name (KARET before SAWIT). Each group has its
                     ' own total and a blank line, and the grand total adds the groups: 8000 +
                     ' 8000 = 16000 and 2 × 19,175,000 = 38,350,000. The nota number keeps its
                     ' seven-digit padding after a leading apostrophe.
                     Assert.Equal({
                         "NO;NO NOTA;NOPOL;PENGIRIM;TANGGAL;TIMB 1;TIMB 2;BRUTO;REF;POT;NETTO;HRG/KG;H.KOTOR;BONGKAR;AMPERA;TOTAL;STATUS;Cst",
                         "JENIS BARANG: KARET",
                         "1;'0000002;B 1 X;CAHYO;06-01-2026;12000;4000;8000;2;160;7840;2500;19600000;400000;25500;19175000;BELUM LUNAS;",
                         ";TOTAL KARET;;;;;;8000;;;7840;;;;;19175000",
                         "",
                         "JENIS BARANG: SAWIT",
                         "1;'0000001;B 1 X;BUDI;05-01-2026;12000;4000;8000;2;160;7840;2500;19600000;400000;25500;19175000;LUNAS;",
                         ";TOTAL SAWIT;;;;;;8000;;;7840;;;;;19175000",
                         "",
                         ";GRAND TOTAL KESELURUHAN;;;;;;16000;;;15680;;;;;38350000"}, baris)
                 End Sub)
    End Sub

    <Fact>
    Public Sub PilihBarang_BarisTerakhirGrid()
        Jalankan(Sub()
                     Sql("INSERT INTO TblBarang VALUES ('B01','SAWIT'), ('B02','KARET')")
                     Dim f As New flaporan()
                     f.Show()
                     Isi(f.tPengirim2, "c")
                     ' Down to the grid's last row, then Enter.
                     f.DGBarang1.CurrentCell = f.DGBarang1.Rows(f.DGBarang1.Rows.Count - 1).Cells(0)
                     Tekan(f.DGBarang1, Keys.Enter)
                     Assert.Equal("B02", f.tKodeBarang1.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Cetak_DuaKelompokBarang_TotalDiresetSetelahHalamanTerakhir()
        Jalankan(Sub()
                     Dim f = LaporanTerisi()
                     Dim tipe = GetType(flaporan)
                     ' pd and the total fields are private, so they are reached by reflection.
                     ' PreviewPrintController renders the pages in memory without a printer.
                     Dim pd = CType(tipe.GetProperty("pd", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), PrintDocument)
                     Dim pratinjau As New PreviewPrintController()
                     pd.PrintController = pratinjau
                     pd.Print()
                     ' Both item groups must fit on one page, and printing must show no message.
                     Assert.Single(pratinjau.GetPreviewPageInfo())
                     Assert.Empty(Pesan)
                     ' After the last page the totals and mRow must be back at 0, so that a second
                     ' print starts from the first row with empty totals.
                     For Each nama In {"grandTotal", "grandBruto", "subTotal"}
                         Assert.Equal(0.0, tipe.GetField(nama, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f))
                     Next
                     Assert.Equal(0, tipe.GetField("mRow", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f))
                 End Sub)
    End Sub
End Class
