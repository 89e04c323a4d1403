''' <summary>
''' Pencatatan Manual: the form of Transaksi with the weights typed by hand. The indicator is not
''' opened and the rows get fCst "M".
''' </summary>
Public Class Manual
    Inherits fTimbang

    Public Sub New()
        MyBase.New()
        timbangManual = True
        Me.Name = "Manual"
        Me.Text = "Pencatatan Manual"
        Label25.Text = "Form Pencatatan Manual"
        Label24.Text = "Form ini digunakan untuk mencatat timbang dengan berat yang diketik"
    End Sub
End Class
