<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fHapusTransaksi
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fHapusTransaksi))
        Panel2 = New Panel()
        Label10 = New Label()
        Label9 = New Label()
        Panel1 = New Panel()
        tTanggalTim2 = New TextBox()
        tTanggalTim1 = New TextBox()
        btnHapusPriode = New Button()
        rbSemua = New RadioButton()
        rbPriode = New RadioButton()
        Label1 = New Label()
        Label3 = New Label()
        btnHapusSemua = New Button()
        Panel2.SuspendLayout()
        Panel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' Panel2
        ' 
        Panel2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Panel2.BorderStyle = BorderStyle.FixedSingle
        Panel2.Controls.Add(Label10)
        Panel2.Controls.Add(Label9)
        Panel2.Location = New Point(8, 11)
        Panel2.Name = "Panel2"
        Panel2.Size = New Size(524, 79)
        Panel2.TabIndex = 23
        ' 
        ' Label10
        ' 
        Label10.AutoSize = True
        Label10.Font = New Font("Segoe UI Light", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label10.Location = New Point(19, 37)
        Label10.Name = "Label10"
        Label10.Size = New Size(210, 15)
        Label10.TabIndex = 14
        Label10.Text = "From ini digunakan untuk hapus transaksi"
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.Font = New Font("Segoe UI", 14.25F, FontStyle.Bold)
        Label9.Location = New Point(17, 12)
        Label9.Name = "Label9"
        Label9.Size = New Size(208, 25)
        Label9.TabIndex = 13
        Label9.Text = "Form Hapus Transaksi"
        ' 
        ' Panel1
        ' 
        Panel1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Panel1.BorderStyle = BorderStyle.FixedSingle
        Panel1.Controls.Add(tTanggalTim2)
        Panel1.Controls.Add(tTanggalTim1)
        Panel1.Controls.Add(btnHapusPriode)
        Panel1.Controls.Add(rbSemua)
        Panel1.Controls.Add(rbPriode)
        Panel1.Controls.Add(Label1)
        Panel1.Controls.Add(Label3)
        Panel1.Controls.Add(btnHapusSemua)
        Panel1.Location = New Point(8, 96)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(524, 275)
        Panel1.TabIndex = 22
        ' 
        ' tTanggalTim2
        ' 
        tTanggalTim2.BorderStyle = BorderStyle.FixedSingle
        tTanggalTim2.Location = New Point(264, 63)
        tTanggalTim2.Name = "tTanggalTim2"
        tTanggalTim2.Size = New Size(181, 23)
        tTanggalTim2.TabIndex = 87
        tTanggalTim2.TextAlign = HorizontalAlignment.Center
        ' 
        ' tTanggalTim1
        ' 
        tTanggalTim1.BorderStyle = BorderStyle.FixedSingle
        tTanggalTim1.Location = New Point(264, 29)
        tTanggalTim1.Name = "tTanggalTim1"
        tTanggalTim1.Size = New Size(181, 23)
        tTanggalTim1.TabIndex = 86
        tTanggalTim1.TextAlign = HorizontalAlignment.Center
        ' 
        ' btnHapusPriode
        ' 
        btnHapusPriode.Location = New Point(264, 94)
        btnHapusPriode.Name = "btnHapusPriode"
        btnHapusPriode.Size = New Size(181, 40)
        btnHapusPriode.TabIndex = 3
        btnHapusPriode.Text = "Hapus Data Transaksi"
        btnHapusPriode.UseVisualStyleBackColor = True
        ' 
        ' rbSemua
        ' 
        rbSemua.AutoSize = True
        rbSemua.Location = New Point(36, 160)
        rbSemua.Name = "rbSemua"
        rbSemua.Size = New Size(125, 19)
        rbSemua.TabIndex = 4
        rbSemua.TabStop = True
        rbSemua.Text = "Hapus Semua Data"
        rbSemua.UseVisualStyleBackColor = True
        ' 
        ' rbPriode
        ' 
        rbPriode.AutoSize = True
        rbPriode.Checked = True
        rbPriode.Location = New Point(36, 33)
        rbPriode.Name = "rbPriode"
        rbPriode.Size = New Size(96, 19)
        rbPriode.TabIndex = 0
        rbPriode.TabStop = True
        rbPriode.Text = "Hapus Priode"
        rbPriode.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(174, 63)
        Label1.Name = "Label1"
        Label1.Size = New Size(57, 15)
        Label1.TabIndex = 13
        Label1.Text = "Tanggal 2"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(174, 33)
        Label3.Name = "Label3"
        Label3.Size = New Size(57, 15)
        Label3.TabIndex = 12
        Label3.Text = "Tanggal 1"
        ' 
        ' btnHapusSemua
        ' 
        btnHapusSemua.Location = New Point(264, 160)
        btnHapusSemua.Name = "btnHapusSemua"
        btnHapusSemua.Size = New Size(181, 42)
        btnHapusSemua.TabIndex = 5
        btnHapusSemua.Text = "Hapus Semua Data Transaksi"
        btnHapusSemua.UseVisualStyleBackColor = True
        ' 
        ' fHapusTransaksi
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(540, 381)
        Controls.Add(Panel2)
        Controls.Add(Panel1)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "fHapusTransaksi"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Hapus Transaksi"
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        ResumeLayout(False)
    End Sub
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btnHapusSemua As Button
    Friend WithEvents rbSemua As RadioButton
    Friend WithEvents rbPriode As RadioButton
    Friend WithEvents btnHapusPriode As Button
    Friend WithEvents tTanggalTim2 As TextBox
    Friend WithEvents tTanggalTim1 As TextBox
End Class
