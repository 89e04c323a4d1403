''' <summary>FormatHelper: the number boxes' format, reading and key filter.</summary>
Public Class FormatHelperTests

    <Fact>
    Public Sub FormatRibuan_KursorDanTeksTakTerbaca()
        Jalankan(Sub()
                     Dim t As New TextBox With {.Text = "1000"}
                     t.SelectionStart = 4
                     FormatHelper.ApplyCurrencyFormat(t)
                     Assert.Equal("1,000", t.Text)
                     Assert.Equal(5, t.SelectionStart)
                     t.Text = "12,3456.5"
                     FormatHelper.ApplyCurrencyFormat(t)
                     Assert.Equal("123,456.5", t.Text)
                     t.Text = "abc"
                     FormatHelper.ApplyCurrencyFormat(t)
                     Assert.Equal("abc", t.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub BacaAngka_TerformatDanKosong()
        Jalankan(Sub()
                     ' Separators are ignored when reading, and an empty box reads as 0.
                     Assert.Equal(1234567.5D, FormatHelper.ToRawDecimal(New TextBox With {.Text = "1,234,567.5"}))
                     Assert.Equal(0D, FormatHelper.ToRawDecimal(New TextBox With {.Text = ""}))
                 End Sub)
    End Sub

    <Fact>
    Public Sub LabelBerat_DesimalDenganKomaBudaya()
        Jalankan(Sub()
                     ' Under id-ID a Decimal's own text is "1234,5".
                     Dim l As New Label
                     ' The label must use "," for thousands and "." for decimals whatever the
                     ' current culture.
                     FormatHelper.ApplyCurrencyToLabel(l, 1234.5D)
                     Assert.Equal("1,234.5", l.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub HanyaAngkaDanSatuTitik()
        Jalankan(Sub()
                     Dim t As New TextBox With {.Text = "12"}
                     Dim ditolak = Function(c As Char)
                                       Dim e As New KeyPressEventArgs(c)
                                       FormatHelper.OnlyNumbersAndDot(e, t)
                                       Return e.Handled
                                   End Function
                     Assert.False(ditolak("5"c))
                     Assert.False(ditolak("."c))
                     Assert.False(ditolak(ChrW(8)))
                     Assert.True(ditolak("a"c))
                     t.Text = "12.5"
                     Assert.True(ditolak("."c))
                 End Sub)
    End Sub
End Class
