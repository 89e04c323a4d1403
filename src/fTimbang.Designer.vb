<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fTimbang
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fTimbang))
        Me.components = New System.ComponentModel.Container()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lBeratIndikator = New System.Windows.Forms.Label()
        Me.tmrIndikator = New System.Windows.Forms.Timer(Me.components)
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tCariKodeTim = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.DataGridStatusTim = New System.Windows.Forms.DataGridView()
        Me.DataGridbrgtim = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tKodeBrgTim = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tHargaBrsTim = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tTotBkrTim = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tHargaKtrTim = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tNettoTim = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tPotonganTim = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tBrutoTim = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tBeratTim2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tBeratTim1 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tJamTim2 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tJamTim1 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tTanggalTim2 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tTanggalTim1 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tHargakgTim = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tAmperaTim = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.tRefaksiTim = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tBkrkgTim = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.tStatusTim = New System.Windows.Forms.TextBox()
        Me.tNomorTim = New System.Windows.Forms.TextBox()
        Me.tSupirTim = New System.Windows.Forms.TextBox()
        Me.tNopolTim = New System.Windows.Forms.TextBox()
        Me.tPengirimTim = New System.Windows.Forms.TextBox()
        Me.tNamaBrgTim = New System.Windows.Forms.TextBox()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridStatusTim, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridbrgtim, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lBeratIndikator)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Location = New System.Drawing.Point(6, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(929, 79)
        Me.Panel2.TabIndex = 103
        '
        'lBeratIndikator
        '
        Me.lBeratIndikator.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lBeratIndikator.Font = New System.Drawing.Font("Segoe UI", 30.0!, System.Drawing.FontStyle.Bold)
        Me.lBeratIndikator.Location = New System.Drawing.Point(560, 8)
        Me.lBeratIndikator.Name = "lBeratIndikator"
        Me.lBeratIndikator.Size = New System.Drawing.Size(355, 60)
        Me.lBeratIndikator.TabIndex = 15
        Me.lBeratIndikator.Text = "0"
        Me.lBeratIndikator.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tmrIndikator
        '
        Me.tmrIndikator.Interval = 200
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Segoe UI Light", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(19, 37)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(251, 15)
        Me.Label24.TabIndex = 14
        Me.Label24.Text = "Form ini digunakan untuk mencatat timbang pertama dan kedua"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label25.Location = New System.Drawing.Point(17, 12)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(293, 25)
        Me.Label25.TabIndex = 13
        Me.Label25.Text = "Form Transaksi Timbang"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.tCariKodeTim)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.DataGridStatusTim)
        Me.Panel1.Controls.Add(Me.DataGridbrgtim)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.tKodeBrgTim)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.tHargaBrsTim)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.tTotBkrTim)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.tHargaKtrTim)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.tNettoTim)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.tPotonganTim)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.tBrutoTim)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.tBeratTim2)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.tBeratTim1)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.tJamTim2)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.tJamTim1)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.tTanggalTim2)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.tTanggalTim1)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.tHargakgTim)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.tAmperaTim)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.tRefaksiTim)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.tBkrkgTim)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.tStatusTim)
        Me.Panel1.Controls.Add(Me.tNomorTim)
        Me.Panel1.Controls.Add(Me.tSupirTim)
        Me.Panel1.Controls.Add(Me.tNopolTim)
        Me.Panel1.Controls.Add(Me.tPengirimTim)
        Me.Panel1.Controls.Add(Me.tNamaBrgTim)
        Me.Panel1.Location = New System.Drawing.Point(6, 89)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(929, 480)
        Me.Panel1.TabIndex = 104
        '
        'tCariKodeTim
        '
        Me.tCariKodeTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tCariKodeTim.Location = New System.Drawing.Point(392, 368)
        Me.tCariKodeTim.Name = "tCariKodeTim"
        Me.tCariKodeTim.Size = New System.Drawing.Size(151, 23)
        Me.tCariKodeTim.TabIndex = 103
        Me.tCariKodeTim.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(392, 394)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(150, 15)
        Me.Label26.TabIndex = 102
        Me.Label26.Text = "Nomor Timbang Kedua"
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label23.Location = New System.Drawing.Point(19, 423)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(888, 41)
        Me.Label23.TabIndex = 101
        Me.Label23.Text = "Esc: Batal      F2: Timbang Pertama      F6: Timbang Kedua      F10: Exit"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridStatusTim
        '
        Me.DataGridStatusTim.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridStatusTim.Location = New System.Drawing.Point(392, 185)
        Me.DataGridStatusTim.Name = "DataGridStatusTim"
        Me.DataGridStatusTim.RowHeadersWidth = 5
        Me.DataGridStatusTim.Size = New System.Drawing.Size(240, 150)
        Me.DataGridStatusTim.TabIndex = 100
        Me.DataGridStatusTim.Visible = False
        '
        'DataGridbrgtim
        '
        Me.DataGridbrgtim.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridbrgtim.Location = New System.Drawing.Point(343, 159)
        Me.DataGridbrgtim.Name = "DataGridbrgtim"
        Me.DataGridbrgtim.RowHeadersWidth = 5
        Me.DataGridbrgtim.Size = New System.Drawing.Size(240, 150)
        Me.DataGridbrgtim.TabIndex = 99
        Me.DataGridbrgtim.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 15)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Nomor"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 15)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "Nopol"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 15)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "Barang"
        '
        'tKodeBrgTim
        '
        Me.tKodeBrgTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tKodeBrgTim.Location = New System.Drawing.Point(124, 83)
        Me.tKodeBrgTim.Name = "tKodeBrgTim"
        Me.tKodeBrgTim.Size = New System.Drawing.Size(52, 23)
        Me.tKodeBrgTim.TabIndex = 98
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 15)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "Pengirim"
        '
        'tHargaBrsTim
        '
        Me.tHargaBrsTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tHargaBrsTim.Location = New System.Drawing.Point(748, 336)
        Me.tHargaBrsTim.Name = "tHargaBrsTim"
        Me.tHargaBrsTim.Size = New System.Drawing.Size(142, 23)
        Me.tHargaBrsTim.TabIndex = 95
        Me.tHargaBrsTim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(31, 158)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 15)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "Supir"
        '
        'tTotBkrTim
        '
        Me.tTotBkrTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tTotBkrTim.Location = New System.Drawing.Point(748, 267)
        Me.tTotBkrTim.Name = "tTotBkrTim"
        Me.tTotBkrTim.Size = New System.Drawing.Size(142, 23)
        Me.tTotBkrTim.TabIndex = 94
        Me.tTotBkrTim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(31, 195)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 15)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "Status"
        '
        'tHargaKtrTim
        '
        Me.tHargaKtrTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tHargaKtrTim.Location = New System.Drawing.Point(748, 230)
        Me.tHargaKtrTim.Name = "tHargaKtrTim"
        Me.tHargaKtrTim.Size = New System.Drawing.Size(142, 23)
        Me.tHargaKtrTim.TabIndex = 93
        Me.tHargaKtrTim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.Location = New System.Drawing.Point(501, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "Tanggal"
        '
        'tNettoTim
        '
        Me.tNettoTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tNettoTim.Location = New System.Drawing.Point(748, 195)
        Me.tNettoTim.Name = "tNettoTim"
        Me.tNettoTim.Size = New System.Drawing.Size(142, 23)
        Me.tNettoTim.TabIndex = 92
        Me.tNettoTim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(652, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 15)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "Jam"
        '
        'tPotonganTim
        '
        Me.tPotonganTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tPotonganTim.Location = New System.Drawing.Point(748, 158)
        Me.tPotonganTim.Name = "tPotonganTim"
        Me.tPotonganTim.Size = New System.Drawing.Size(142, 23)
        Me.tPotonganTim.TabIndex = 91
        Me.tPotonganTim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(782, 11)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 15)
        Me.Label9.TabIndex = 60
        Me.Label9.Text = "Berat"
        '
        'tBrutoTim
        '
        Me.tBrutoTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tBrutoTim.Location = New System.Drawing.Point(748, 119)
        Me.tBrutoTim.Name = "tBrutoTim"
        Me.tBrutoTim.Size = New System.Drawing.Size(142, 23)
        Me.tBrutoTim.TabIndex = 90
        Me.tBrutoTim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(376, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 15)
        Me.Label10.TabIndex = 61
        Me.Label10.Text = "Pertama"
        '
        'tBeratTim2
        '
        Me.tBeratTim2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tBeratTim2.Location = New System.Drawing.Point(748, 86)
        Me.tBeratTim2.Name = "tBeratTim2"
        Me.tBeratTim2.Size = New System.Drawing.Size(142, 23)
        Me.tBeratTim2.TabIndex = 89
        Me.tBeratTim2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(376, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 15)
        Me.Label11.TabIndex = 62
        Me.Label11.Text = "Ke Dua"
        '
        'tBeratTim1
        '
        Me.tBeratTim1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tBeratTim1.Location = New System.Drawing.Point(748, 48)
        Me.tBeratTim1.Name = "tBeratTim1"
        Me.tBeratTim1.Size = New System.Drawing.Size(142, 23)
        Me.tBeratTim1.TabIndex = 88
        Me.tBeratTim1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(31, 230)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 15)
        Me.Label12.TabIndex = 63
        Me.Label12.Text = "Bongkar/kg"
        '
        'tJamTim2
        '
        Me.tJamTim2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tJamTim2.Location = New System.Drawing.Point(616, 86)
        Me.tJamTim2.Name = "tJamTim2"
        Me.tJamTim2.Size = New System.Drawing.Size(100, 23)
        Me.tJamTim2.TabIndex = 87
        Me.tJamTim2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(31, 299)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 15)
        Me.Label13.TabIndex = 64
        Me.Label13.Text = "Refaksi"
        '
        'tJamTim1
        '
        Me.tJamTim1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tJamTim1.Location = New System.Drawing.Point(616, 48)
        Me.tJamTim1.Name = "tJamTim1"
        Me.tJamTim1.Size = New System.Drawing.Size(100, 23)
        Me.tJamTim1.TabIndex = 86
        Me.tJamTim1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(31, 338)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(49, 15)
        Me.Label14.TabIndex = 65
        Me.Label14.Text = "Ampera"
        '
        'tTanggalTim2
        '
        Me.tTanggalTim2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tTanggalTim2.Location = New System.Drawing.Point(479, 86)
        Me.tTanggalTim2.Name = "tTanggalTim2"
        Me.tTanggalTim2.Size = New System.Drawing.Size(100, 23)
        Me.tTanggalTim2.TabIndex = 85
        Me.tTanggalTim2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(616, 121)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 15)
        Me.Label15.TabIndex = 66
        Me.Label15.Text = "Bruto"
        '
        'tTanggalTim1
        '
        Me.tTanggalTim1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tTanggalTim1.Location = New System.Drawing.Point(479, 48)
        Me.tTanggalTim1.Name = "tTanggalTim1"
        Me.tTanggalTim1.Size = New System.Drawing.Size(100, 23)
        Me.tTanggalTim1.TabIndex = 84
        Me.tTanggalTim1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(616, 160)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(59, 15)
        Me.Label16.TabIndex = 67
        Me.Label16.Text = "Potongan"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(31, 267)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(57, 15)
        Me.Label22.TabIndex = 83
        Me.Label22.Text = "Harga/kg"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(616, 197)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(37, 15)
        Me.Label17.TabIndex = 68
        Me.Label17.Text = "Netto"
        '
        'tHargakgTim
        '
        Me.tHargakgTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tHargakgTim.Location = New System.Drawing.Point(124, 267)
        Me.tHargakgTim.Name = "tHargakgTim"
        Me.tHargakgTim.Size = New System.Drawing.Size(146, 23)
        Me.tHargakgTim.TabIndex = 82
        Me.tHargakgTim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(616, 232)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 15)
        Me.Label18.TabIndex = 69
        Me.Label18.Text = "Harga Kotor"
        '
        'tAmperaTim
        '
        Me.tAmperaTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tAmperaTim.Location = New System.Drawing.Point(124, 336)
        Me.tAmperaTim.Name = "tAmperaTim"
        Me.tAmperaTim.Size = New System.Drawing.Size(146, 23)
        Me.tAmperaTim.TabIndex = 81
        Me.tAmperaTim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(616, 269)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(79, 15)
        Me.Label19.TabIndex = 70
        Me.Label19.Text = "Total Bongkar"
        '
        'tRefaksiTim
        '
        Me.tRefaksiTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tRefaksiTim.Location = New System.Drawing.Point(124, 301)
        Me.tRefaksiTim.Name = "tRefaksiTim"
        Me.tRefaksiTim.Size = New System.Drawing.Size(146, 23)
        Me.tRefaksiTim.TabIndex = 80
        Me.tRefaksiTim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(376, 11)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(54, 15)
        Me.Label20.TabIndex = 71
        Me.Label20.Text = "Timbang"
        '
        'tBkrkgTim
        '
        Me.tBkrkgTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tBkrkgTim.Location = New System.Drawing.Point(124, 230)
        Me.tBkrkgTim.Name = "tBkrkgTim"
        Me.tBkrkgTim.Size = New System.Drawing.Size(146, 23)
        Me.tBkrkgTim.TabIndex = 79
        Me.tBkrkgTim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(616, 338)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(74, 15)
        Me.Label21.TabIndex = 72
        Me.Label21.Text = "Harga Bersih"
        '
        'tStatusTim
        '
        Me.tStatusTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tStatusTim.Location = New System.Drawing.Point(124, 195)
        Me.tStatusTim.Name = "tStatusTim"
        Me.tStatusTim.Size = New System.Drawing.Size(220, 23)
        Me.tStatusTim.TabIndex = 78
        '
        'tNomorTim
        '
        Me.tNomorTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tNomorTim.Location = New System.Drawing.Point(124, 11)
        Me.tNomorTim.Name = "tNomorTim"
        Me.tNomorTim.Size = New System.Drawing.Size(100, 23)
        Me.tNomorTim.TabIndex = 73
        '
        'tSupirTim
        '
        Me.tSupirTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tSupirTim.Location = New System.Drawing.Point(124, 158)
        Me.tSupirTim.Name = "tSupirTim"
        Me.tSupirTim.Size = New System.Drawing.Size(220, 23)
        Me.tSupirTim.TabIndex = 77
        '
        'tNopolTim
        '
        Me.tNopolTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tNopolTim.Location = New System.Drawing.Point(124, 48)
        Me.tNopolTim.Name = "tNopolTim"
        Me.tNopolTim.Size = New System.Drawing.Size(100, 23)
        Me.tNopolTim.TabIndex = 74
        '
        'tPengirimTim
        '
        Me.tPengirimTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tPengirimTim.Location = New System.Drawing.Point(124, 119)
        Me.tPengirimTim.Name = "tPengirimTim"
        Me.tPengirimTim.Size = New System.Drawing.Size(220, 23)
        Me.tPengirimTim.TabIndex = 76
        '
        'tNamaBrgTim
        '
        Me.tNamaBrgTim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tNamaBrgTim.Location = New System.Drawing.Point(178, 83)
        Me.tNamaBrgTim.Name = "tNamaBrgTim"
        Me.tNamaBrgTim.Size = New System.Drawing.Size(166, 23)
        Me.tNamaBrgTim.TabIndex = 75
        '
        'fTimbang
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(941, 574)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fTimbang"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form Transaksi Timbang"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridStatusTim, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridbrgtim, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel2 As Panel
    Friend WithEvents lBeratIndikator As Label
    Friend WithEvents tmrIndikator As Timer
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents tCariKodeTim As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents DataGridStatusTim As DataGridView
    Friend WithEvents DataGridbrgtim As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents tKodeBrgTim As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents tHargaBrsTim As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents tTotBkrTim As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents tHargaKtrTim As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents tNettoTim As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents tPotonganTim As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents tBrutoTim As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents tBeratTim2 As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents tBeratTim1 As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents tJamTim2 As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents tJamTim1 As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents tTanggalTim2 As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents tTanggalTim1 As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents tHargakgTim As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents tAmperaTim As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents tRefaksiTim As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents tBkrkgTim As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents tStatusTim As TextBox
    Friend WithEvents tNomorTim As TextBox
    Friend WithEvents tSupirTim As TextBox
    Friend WithEvents tNopolTim As TextBox
    Friend WithEvents tPengirimTim As TextBox
    Friend WithEvents tNamaBrgTim As TextBox
End Class
