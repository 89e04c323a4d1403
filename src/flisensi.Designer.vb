<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class flisensi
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(flisensi))
        Me.txthdd = New System.Windows.Forms.TextBox()
        Me.txtcpu = New System.Windows.Forms.TextBox()
        Me.txtmachine = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Masuk = New System.Windows.Forms.TextBox()
        Me.Waktu = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3Parameter = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtProvinsiPrs = New System.Windows.Forms.TextBox()
        Me.txtKabupatenPrs = New System.Windows.Forms.TextBox()
        Me.txtKecamatanPrs = New System.Windows.Forms.TextBox()
        Me.txtDesaPrs = New System.Windows.Forms.TextBox()
        Me.txtNamaPrs = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3Parameter.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txthdd
        '
        Me.txthdd.Location = New System.Drawing.Point(143, 436)
        Me.txthdd.Name = "txthdd"
        Me.txthdd.Size = New System.Drawing.Size(84, 23)
        Me.txthdd.TabIndex = 0
        Me.txthdd.Visible = False
        '
        'txtcpu
        '
        Me.txtcpu.Location = New System.Drawing.Point(320, 436)
        Me.txtcpu.Name = "txtcpu"
        Me.txtcpu.Size = New System.Drawing.Size(84, 23)
        Me.txtcpu.TabIndex = 1
        Me.txtcpu.Visible = False
        '
        'txtmachine
        '
        Me.txtmachine.Location = New System.Drawing.Point(494, 436)
        Me.txtmachine.Name = "txtmachine"
        Me.txtmachine.Size = New System.Drawing.Size(84, 23)
        Me.txtmachine.TabIndex = 2
        Me.txtmachine.Visible = False
        '
        'Timer1
        '
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Masuk)
        Me.GroupBox1.Controls.Add(Me.Waktu)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(143, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(435, 127)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Registrasi"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 15)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Masukkan SN"
        '
        'Masuk
        '
        Me.Masuk.Location = New System.Drawing.Point(137, 85)
        Me.Masuk.Name = "Masuk"
        Me.Masuk.Size = New System.Drawing.Size(279, 23)
        Me.Masuk.TabIndex = 0
        '
        'Waktu
        '
        Me.Waktu.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Waktu.Location = New System.Drawing.Point(137, 42)
        Me.Waktu.Name = "Waktu"
        Me.Waktu.Size = New System.Drawing.Size(279, 32)
        Me.Waktu.TabIndex = 8
        Me.Waktu.Text = "TxtTimer1"
        Me.Waktu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 15)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Kirim ini via WA"
        '
        'GroupBox3Parameter
        '
        Me.GroupBox3Parameter.Controls.Add(Me.Label16)
        Me.GroupBox3Parameter.Controls.Add(Me.Label15)
        Me.GroupBox3Parameter.Controls.Add(Me.Label14)
        Me.GroupBox3Parameter.Controls.Add(Me.Label13)
        Me.GroupBox3Parameter.Controls.Add(Me.Label12)
        Me.GroupBox3Parameter.Controls.Add(Me.txtProvinsiPrs)
        Me.GroupBox3Parameter.Controls.Add(Me.txtKabupatenPrs)
        Me.GroupBox3Parameter.Controls.Add(Me.txtKecamatanPrs)
        Me.GroupBox3Parameter.Controls.Add(Me.txtDesaPrs)
        Me.GroupBox3Parameter.Controls.Add(Me.txtNamaPrs)
        Me.GroupBox3Parameter.Location = New System.Drawing.Point(143, 200)
        Me.GroupBox3Parameter.Name = "GroupBox3Parameter"
        Me.GroupBox3Parameter.Size = New System.Drawing.Size(435, 215)
        Me.GroupBox3Parameter.TabIndex = 9
        Me.GroupBox3Parameter.TabStop = False
        Me.GroupBox3Parameter.Text = "Data Perusahaan"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(26, 161)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(49, 15)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "Provinsi"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(26, 132)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 15)
        Me.Label15.TabIndex = 25
        Me.Label15.Text = "Kabupaten"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(26, 103)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(66, 15)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "Kecamatan"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(26, 74)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 15)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "Desa"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(26, 45)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(103, 15)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Nama Perusahaan"
        '
        'txtProvinsiPrs
        '
        Me.txtProvinsiPrs.Location = New System.Drawing.Point(139, 161)
        Me.txtProvinsiPrs.MaxLength = 19
        Me.txtProvinsiPrs.Name = "txtProvinsiPrs"
        Me.txtProvinsiPrs.Size = New System.Drawing.Size(277, 23)
        Me.txtProvinsiPrs.TabIndex = 13
        '
        'txtKabupatenPrs
        '
        Me.txtKabupatenPrs.Location = New System.Drawing.Point(139, 132)
        Me.txtKabupatenPrs.MaxLength = 19
        Me.txtKabupatenPrs.Name = "txtKabupatenPrs"
        Me.txtKabupatenPrs.Size = New System.Drawing.Size(277, 23)
        Me.txtKabupatenPrs.TabIndex = 12
        '
        'txtKecamatanPrs
        '
        Me.txtKecamatanPrs.Location = New System.Drawing.Point(139, 103)
        Me.txtKecamatanPrs.MaxLength = 19
        Me.txtKecamatanPrs.Name = "txtKecamatanPrs"
        Me.txtKecamatanPrs.Size = New System.Drawing.Size(277, 23)
        Me.txtKecamatanPrs.TabIndex = 11
        '
        'txtDesaPrs
        '
        Me.txtDesaPrs.Location = New System.Drawing.Point(139, 74)
        Me.txtDesaPrs.MaxLength = 19
        Me.txtDesaPrs.Name = "txtDesaPrs"
        Me.txtDesaPrs.Size = New System.Drawing.Size(277, 23)
        Me.txtDesaPrs.TabIndex = 10
        '
        'txtNamaPrs
        '
        Me.txtNamaPrs.Location = New System.Drawing.Point(139, 45)
        Me.txtNamaPrs.MaxLength = 28
        Me.txtNamaPrs.Name = "txtNamaPrs"
        Me.txtNamaPrs.Size = New System.Drawing.Size(277, 23)
        Me.txtNamaPrs.TabIndex = 9
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Location = New System.Drawing.Point(609, 48)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(564, 367)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Petunjuk Registrasi"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(30, 217)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(110, 15)
        Me.Label19.TabIndex = 34
        Me.Label19.Text = "Hp.  0800 1234 5678"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(30, 148)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(297, 15)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "5. Pastikan semua data yang dimasukkan sudah benar. "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(30, 178)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(352, 15)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "6. Jika semua data sudah dipastikan benar, silakan klik tombol Yes"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(30, 123)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(477, 15)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "4. Isi seluruh data dengan teliti dan hati-hati, karena proses registrasi tidak d" &
    "apat diulang. "
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(30, 99)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(374, 15)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "3. Jangan menutup Form Registrasi selama menunggu Key dari kami. "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(30, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(518, 15)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "2. Saat melakukan registrasi, kirimkan kode yang tampil pada Form Registrasi mela" &
    "lui WhatsApp. "
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(30, 42)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(335, 15)
        Me.Label17.TabIndex = 24
        Me.Label17.Text = "1. Key registrasi hanya dapat digunakan untuk satu komputer. "
        '
        'flisensi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1260, 471)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3Parameter)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtmachine)
        Me.Controls.Add(Me.txtcpu)
        Me.Controls.Add(Me.txthdd)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "flisensi"
        Me.Text = "Registrasi"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3Parameter.ResumeLayout(False)
        Me.GroupBox3Parameter.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txthdd As TextBox
    Friend WithEvents txtcpu As TextBox
    Friend WithEvents txtmachine As TextBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Waktu As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Masuk As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox3Parameter As GroupBox
    Friend WithEvents txtProvinsiPrs As TextBox
    Friend WithEvents txtKabupatenPrs As TextBox
    Friend WithEvents txtKecamatanPrs As TextBox
    Friend WithEvents txtDesaPrs As TextBox
    Friend WithEvents txtNamaPrs As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label17 As Label
End Class
