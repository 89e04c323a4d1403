Public Class FormatHelper

    ''' <summary>
    ''' Menerapkan format currency (ribuan pakai koma) saat diketik di TextBox.
    ''' Contoh: 10000000 -> 10,000,000
    ''' </summary>
    Public Shared Sub ApplyCurrencyFormat(txt As TextBox)
        If String.IsNullOrWhiteSpace(txt.Text) Then Exit Sub

        ' Simpan posisi kursor sebelum update teks
        Dim selStart As Integer = txt.SelectionStart
        Dim oldLen As Integer = txt.Text.Length

        ' Hapus semua separator ribuan
        Dim raw As String = txt.Text.Replace(",", "")

        ' Pisahkan bagian desimal jika ada
        Dim parts As String() = raw.Split("."c)
        Dim intPart As String = parts(0)
        Dim decPart As String = If(parts.Length > 1, "." & parts(1), "")

        Dim n As Long
        ' Leaves the text unchanged when the integer part doesn't parse: empty (as in ".5"),
        ' non-numeric, or beyond the Long range.
        If Long.TryParse(intPart, n) Then
            ' InvariantCulture keeps the comma as the thousands separator on any Windows locale,
            ' matching the comma stripping in ToRawDecimal.
            txt.Text = n.ToString("#,##0", Globalization.CultureInfo.InvariantCulture) & decPart

            ' Kembalikan posisi kursor yang wajar
            Dim newLen As Integer = txt.Text.Length
            ' Shifts the caret by the number of separators added or removed. Typing the fourth
            ' digit of 1000 gives "1,000", so the caret moves one place right.
            txt.SelectionStart = Math.Max(0, selStart + (newLen - oldLen))
        End If
    End Sub

    ''' <summary>
    ''' Mendapatkan nilai murni angka dari TextBox yang sudah diberi format currency.
    ''' </summary>
    Public Shared Function ToRawDecimal(txt As TextBox) As Decimal
        Dim raw As String = txt.Text.Replace(",", "")
        Dim result As Decimal = 0D
        ' If parsing fails, result ends as 0, so empty or invalid text reads as zero.
        Decimal.TryParse(raw, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, result)
        Return result
    End Function

    ''' <summary>
    ''' Validasi hanya angka dan titik yang dimasukkan ke TextBox.
    ''' </summary>
    Public Shared Sub OnlyNumbersAndDot(e As System.Windows.Forms.KeyPressEventArgs, sender As TextBox)
        ' Control characters pass so Backspace and shortcuts still work.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then
            e.Handled = True
        End If

        ' Hanya 1 titik yang diizinkan
        If e.KeyChar = "."c AndAlso sender.Text.Contains(".") Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Konversi angka desimal menjadi string dengan format ribuan pakai koma (currency format)
    ''' lalu dimasukkan ke TextBox.
    ''' </summary>
    Public Shared Sub ToCurrencyTextBox(txt As TextBox, value As Object)
        Try
            If value Is Nothing OrElse IsDBNull(value) Then
                txt.Text = "0"
                Exit Sub
            End If

            ' A value that can't convert throws here, and the Catch shows "0".
            Dim num As Decimal = Convert.ToDecimal(value)
            ' Format: koma untuk ribuan, titik untuk desimal, tidak ada desimal jika nilai bulat
            txt.Text = num.ToString("#,##0.###", Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            txt.Text = "0"
        End Try
    End Sub

    ''' <summary>
    ''' Terapkan format currency di Label seperti di TextBox agar UI sinkron.
    ''' </summary>
    Public Shared Sub ApplyCurrencyToLabel(lbl As Label, value As Object)
        If value Is Nothing OrElse IsDBNull(value) OrElse String.IsNullOrWhiteSpace(value.ToString()) Then
            lbl.Text = "0"
            Exit Sub
        End If

        ' InvariantCulture keeps a number's decimal point, which a comma culture would turn into
        ' the comma that is stripped here as a thousands separator.
        Dim raw As String = Convert.ToString(value, Globalization.CultureInfo.InvariantCulture).Replace(",", "")

        Dim parts As String() = raw.Split("."c)
        Dim intPart As String = parts(0)
        Dim decPart As String = If(parts.Length > 1, "." & parts(1), "")

        Dim n As Long
        If Long.TryParse(intPart, n) Then
            ' "-0" parses as 0, so the sign of a value between -1 and 0 is put back.
            lbl.Text = If(n = 0 AndAlso intPart.StartsWith("-"), "-", "") & n.ToString("#,##0", Globalization.CultureInfo.InvariantCulture) & decPart
        Else
            ' Shows the value with commas removed, unformatted.
            lbl.Text = raw
        End If
    End Sub

    ''' <summary>
    ''' Kebalikan ApplyCurrencyToLabel: ekstrak nilai desimal dari Label yang berisi format currency.
    ''' </summary>
    Public Shared Function ToRawDecimalFromLabel(lbl As Label) As Decimal
        Dim raw As String = lbl.Text.Replace(",", "")
        Dim result As Decimal = 0D
        Decimal.TryParse(raw, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, result)
        Return result
    End Function
End Class
