<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class flaporan
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(flaporan))
        tPengirim1 = New TextBox()
        tPengirim2 = New TextBox()
        tStatus1 = New TextBox()
        tStatus2 = New TextBox()
        DGBarang1 = New DataGridView()
        DGBarang2 = New DataGridView()
        DGStatus1 = New DataGridView()
        DGStatus2 = New DataGridView()
        tBarang1 = New TextBox()
        tBarang2 = New TextBox()
        Label3 = New Label()
        Label1 = New Label()
        Label2 = New Label()
        Label4 = New Label()
        Label5 = New Label()
        Label6 = New Label()
        Label7 = New Label()
        Label8 = New Label()
        Panel1 = New Panel()
        dTgl1 = New TextBox()
        dTgl2 = New TextBox()
        tKodeBarang2 = New TextBox()
        tKodeBarang1 = New TextBox()
        btnExport = New Button()
        btnCetak = New Button()
        Panel2 = New Panel()
        Label10 = New Label()
        Label9 = New Label()
        CType(DGBarang1, ComponentModel.ISupportInitialize).BeginInit()
        CType(DGBarang2, ComponentModel.ISupportInitialize).BeginInit()
        CType(DGStatus1, ComponentModel.ISupportInitialize).BeginInit()
        CType(DGStatus2, ComponentModel.ISupportInitialize).BeginInit()
        Panel1.SuspendLayout()
        Panel2.SuspendLayout()
        SuspendLayout()
        ' 
        ' tPengirim1
        ' 
        tPengirim1.BorderStyle = BorderStyle.FixedSingle
        tPengirim1.Location = New Point(97, 64)
        tPengirim1.Name = "tPengirim1"
        tPengirim1.Size = New Size(166, 23)
        tPengirim1.TabIndex = 2
        ' 
        ' tPengirim2
        ' 
        tPengirim2.BorderStyle = BorderStyle.FixedSingle
        tPengirim2.Location = New Point(362, 61)
        tPengirim2.Name = "tPengirim2"
        tPengirim2.Size = New Size(156, 23)
        tPengirim2.TabIndex = 3
        ' 
        ' tStatus1
        ' 
        tStatus1.BorderStyle = BorderStyle.FixedSingle
        tStatus1.Location = New Point(97, 160)
        tStatus1.Name = "tStatus1"
        tStatus1.Size = New Size(166, 23)
        tStatus1.TabIndex = 8
        ' 
        ' tStatus2
        ' 
        tStatus2.BorderStyle = BorderStyle.FixedSingle
        tStatus2.Location = New Point(362, 160)
        tStatus2.Name = "tStatus2"
        tStatus2.Size = New Size(156, 23)
        tStatus2.TabIndex = 10
        ' 
        ' DGBarang1
        ' 
        DGBarang1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DGBarang1.Location = New Point(522, 91)
        DGBarang1.Name = "DGBarang1"
        DGBarang1.RowHeadersWidth = 5
        DGBarang1.Size = New Size(173, 39)
        DGBarang1.TabIndex = 5
        DGBarang1.Visible = False
        ' 
        ' DGBarang2
        ' 
        DGBarang2.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DGBarang2.Location = New Point(522, 136)
        DGBarang2.Name = "DGBarang2"
        DGBarang2.RowHeadersWidth = 5
        DGBarang2.Size = New Size(173, 39)
        DGBarang2.TabIndex = 7
        DGBarang2.Visible = False
        ' 
        ' DGStatus1
        ' 
        DGStatus1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DGStatus1.Location = New Point(522, 179)
        DGStatus1.Name = "DGStatus1"
        DGStatus1.RowHeadersWidth = 5
        DGStatus1.Size = New Size(173, 39)
        DGStatus1.TabIndex = 9
        DGStatus1.Visible = False
        ' 
        ' DGStatus2
        ' 
        DGStatus2.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DGStatus2.Location = New Point(522, 222)
        DGStatus2.Name = "DGStatus2"
        DGStatus2.RowHeadersWidth = 5
        DGStatus2.Size = New Size(173, 39)
        DGStatus2.TabIndex = 11
        DGStatus2.Visible = False
        ' 
        ' tBarang1
        ' 
        tBarang1.BorderStyle = BorderStyle.FixedSingle
        tBarang1.Location = New Point(97, 107)
        tBarang1.Name = "tBarang1"
        tBarang1.Size = New Size(166, 23)
        tBarang1.TabIndex = 4
        ' 
        ' tBarang2
        ' 
        tBarang2.BorderStyle = BorderStyle.FixedSingle
        tBarang2.Location = New Point(362, 104)
        tBarang2.Name = "tBarang2"
        tBarang2.Size = New Size(156, 23)
        tBarang2.TabIndex = 6
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(17, 20)
        Label3.Name = "Label3"
        Label3.Size = New Size(57, 15)
        Label3.TabIndex = 12
        Label3.Text = "Tanggal 1"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(269, 17)
        Label1.Name = "Label1"
        Label1.Size = New Size(57, 15)
        Label1.TabIndex = 13
        Label1.Text = "Tanggal 2"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(17, 64)
        Label2.Name = "Label2"
        Label2.Size = New Size(55, 15)
        Label2.TabIndex = 14
        Label2.Text = "Pengirim"
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(272, 61)
        Label4.Name = "Label4"
        Label4.Size = New Size(55, 15)
        Label4.TabIndex = 15
        Label4.Text = "Pengirim"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(17, 110)
        Label5.Name = "Label5"
        Label5.Size = New Size(79, 15)
        Label5.TabIndex = 16
        Label5.Text = "Nama Barang"
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(272, 107)
        Label6.Name = "Label6"
        Label6.Size = New Size(79, 15)
        Label6.TabIndex = 17
        Label6.Text = "Nama Barang"
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Location = New Point(17, 168)
        Label7.Name = "Label7"
        Label7.Size = New Size(39, 15)
        Label7.TabIndex = 18
        Label7.Text = "Status"
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Location = New Point(272, 160)
        Label8.Name = "Label8"
        Label8.Size = New Size(39, 15)
        Label8.TabIndex = 19
        Label8.Text = "Status"
        ' 
        ' Panel1
        ' 
        Panel1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Panel1.BorderStyle = BorderStyle.FixedSingle
        Panel1.Controls.Add(dTgl1)
        Panel1.Controls.Add(dTgl2)
        Panel1.Controls.Add(tKodeBarang2)
        Panel1.Controls.Add(tKodeBarang1)
        Panel1.Controls.Add(DGStatus2)
        Panel1.Controls.Add(DGStatus1)
        Panel1.Controls.Add(DGBarang2)
        Panel1.Controls.Add(DGBarang1)
        Panel1.Controls.Add(Label8)
        Panel1.Controls.Add(Label7)
        Panel1.Controls.Add(tPengirim1)
        Panel1.Controls.Add(Label6)
        Panel1.Controls.Add(tPengirim2)
        Panel1.Controls.Add(Label5)
        Panel1.Controls.Add(tStatus1)
        Panel1.Controls.Add(Label4)
        Panel1.Controls.Add(tStatus2)
        Panel1.Controls.Add(Label2)
        Panel1.Controls.Add(tBarang1)
        Panel1.Controls.Add(Label1)
        Panel1.Controls.Add(tBarang2)
        Panel1.Controls.Add(Label3)
        Panel1.Controls.Add(btnExport)
        Panel1.Controls.Add(btnCetak)
        Panel1.Location = New Point(12, 93)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(784, 458)
        Panel1.TabIndex = 20
        ' 
        ' dTgl1
        ' 
        dTgl1.BorderStyle = BorderStyle.FixedSingle
        dTgl1.Location = New Point(97, 18)
        dTgl1.Name = "dTgl1"
        dTgl1.Size = New Size(166, 23)
        dTgl1.TabIndex = 24
        ' 
        ' dTgl2
        ' 
        dTgl2.BorderStyle = BorderStyle.FixedSingle
        dTgl2.Location = New Point(362, 18)
        dTgl2.Name = "dTgl2"
        dTgl2.Size = New Size(156, 23)
        dTgl2.TabIndex = 25
        ' 
        ' tKodeBarang2
        ' 
        tKodeBarang2.BorderStyle = BorderStyle.FixedSingle
        tKodeBarang2.Location = New Point(598, 61)
        tKodeBarang2.Name = "tKodeBarang2"
        tKodeBarang2.Size = New Size(46, 23)
        tKodeBarang2.TabIndex = 23
        tKodeBarang2.Visible = False
        ' 
        ' tKodeBarang1
        ' 
        tKodeBarang1.BorderStyle = BorderStyle.FixedSingle
        tKodeBarang1.Location = New Point(546, 61)
        tKodeBarang1.Name = "tKodeBarang1"
        tKodeBarang1.Size = New Size(46, 23)
        tKodeBarang1.TabIndex = 22
        tKodeBarang1.Visible = False
        ' 
        ' btnExport
        ' 
        btnExport.Location = New Point(362, 283)
        btnExport.Name = "btnExport"
        btnExport.Size = New Size(168, 62)
        btnExport.TabIndex = 13
        btnExport.Text = "Export Excel"
        btnExport.UseVisualStyleBackColor = True
        ' 
        ' btnCetak
        ' 
        btnCetak.Location = New Point(95, 283)
        btnCetak.Name = "btnCetak"
        btnCetak.Size = New Size(168, 62)
        btnCetak.TabIndex = 12
        btnCetak.Text = "Cetak"
        btnCetak.UseVisualStyleBackColor = True
        ' 
        ' Panel2
        ' 
        Panel2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Panel2.BorderStyle = BorderStyle.FixedSingle
        Panel2.Controls.Add(Label10)
        Panel2.Controls.Add(Label9)
        Panel2.Location = New Point(12, 8)
        Panel2.Name = "Panel2"
        Panel2.Size = New Size(784, 79)
        Panel2.TabIndex = 21
        ' 
        ' Label10
        ' 
        Label10.AutoSize = True
        Label10.Font = New Font("Segoe UI Light", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label10.Location = New Point(19, 37)
        Label10.Name = "Label10"
        Label10.Size = New Size(265, 15)
        Label10.TabIndex = 14
        Label10.Text = "From ini digunakan untuk cetak laporan timbanggan"
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.Font = New Font("Segoe UI", 14.25F, FontStyle.Bold)
        Label9.Location = New Point(17, 12)
        Label9.Name = "Label9"
        Label9.Size = New Size(143, 25)
        Label9.TabIndex = 13
        Label9.Text = "Form Laopran "
        ' 
        ' flaporan
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(800, 564)
        Controls.Add(Panel2)
        Controls.Add(Panel1)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "flaporan"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Laporan"
        CType(DGBarang1, ComponentModel.ISupportInitialize).EndInit()
        CType(DGBarang2, ComponentModel.ISupportInitialize).EndInit()
        CType(DGStatus1, ComponentModel.ISupportInitialize).EndInit()
        CType(DGStatus2, ComponentModel.ISupportInitialize).EndInit()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        ResumeLayout(False)
    End Sub
    Friend WithEvents tPengirim1 As TextBox
    Friend WithEvents tPengirim2 As TextBox
    Friend WithEvents tStatus1 As TextBox
    Friend WithEvents tStatus2 As TextBox
    Friend WithEvents DGBarang1 As DataGridView
    Friend WithEvents DGBarang2 As DataGridView
    Friend WithEvents DGStatus1 As DataGridView
    Friend WithEvents DGStatus2 As DataGridView
    Friend WithEvents tBarang1 As TextBox
    Friend WithEvents tBarang2 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents btnExport As Button
    Friend WithEvents btnCetak As Button
    Friend WithEvents tKodeBarang1 As TextBox
    Friend WithEvents tKodeBarang2 As TextBox
    Friend WithEvents dTgl1 As TextBox
    Friend WithEvents dTgl2 As TextBox
End Class
