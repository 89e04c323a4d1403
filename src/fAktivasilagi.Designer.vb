<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAktivasilagi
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fAktivasilagi))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Masuk = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ButtonKeluar = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButtonBatal = New System.Windows.Forms.Button()
        Me.CheckBox1tahun = New System.Windows.Forms.CheckBox()
        Me.CheckBox6bulan = New System.Windows.Forms.CheckBox()
        Me.CheckBox3bulan = New System.Windows.Forms.CheckBox()
        Me.CheckBox1bulan = New System.Windows.Forms.CheckBox()
        Me.Waktu = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txthdd = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 15)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Kirim ini via WA"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ButtonKeluar)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ButtonBatal)
        Me.GroupBox1.Controls.Add(Me.CheckBox1tahun)
        Me.GroupBox1.Controls.Add(Me.CheckBox6bulan)
        Me.GroupBox1.Controls.Add(Me.CheckBox3bulan)
        Me.GroupBox1.Controls.Add(Me.CheckBox1bulan)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Masuk)
        Me.GroupBox1.Controls.Add(Me.Waktu)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(154, 93)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(435, 288)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Berlangganan"
        '
        'ButtonKeluar
        '
        Me.ButtonKeluar.Location = New System.Drawing.Point(275, 241)
        Me.ButtonKeluar.Name = "ButtonKeluar"
        Me.ButtonKeluar.Size = New System.Drawing.Size(140, 25)
        Me.ButtonKeluar.TabIndex = 16
        Me.ButtonKeluar.Text = "Keluar"
        Me.ButtonKeluar.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(25, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(141, 21)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "0800 1234 5678"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonBatal
        '
        Me.ButtonBatal.Location = New System.Drawing.Point(273, 207)
        Me.ButtonBatal.Name = "ButtonBatal"
        Me.ButtonBatal.Size = New System.Drawing.Size(141, 26)
        Me.ButtonBatal.TabIndex = 14
        Me.ButtonBatal.Text = "Batal"
        Me.ButtonBatal.UseVisualStyleBackColor = True
        '
        'CheckBox1tahun
        '
        Me.CheckBox1tahun.AutoSize = True
        Me.CheckBox1tahun.Location = New System.Drawing.Point(273, 160)
        Me.CheckBox1tahun.Name = "CheckBox1tahun"
        Me.CheckBox1tahun.Size = New System.Drawing.Size(143, 19)
        Me.CheckBox1tahun.TabIndex = 13
        Me.CheckBox1tahun.Text = "Berlangganan 1 Tahun"
        Me.CheckBox1tahun.UseVisualStyleBackColor = True
        '
        'CheckBox6bulan
        '
        Me.CheckBox6bulan.AutoSize = True
        Me.CheckBox6bulan.Location = New System.Drawing.Point(275, 127)
        Me.CheckBox6bulan.Name = "CheckBox6bulan"
        Me.CheckBox6bulan.Size = New System.Drawing.Size(141, 19)
        Me.CheckBox6bulan.TabIndex = 12
        Me.CheckBox6bulan.Text = "Berlangganan 6 bulan"
        Me.CheckBox6bulan.UseVisualStyleBackColor = True
        '
        'CheckBox3bulan
        '
        Me.CheckBox3bulan.Location = New System.Drawing.Point(26, 160)
        Me.CheckBox3bulan.Name = "CheckBox3bulan"
        Me.CheckBox3bulan.Size = New System.Drawing.Size(141, 19)
        Me.CheckBox3bulan.TabIndex = 11
        Me.CheckBox3bulan.Text = "Berlangganan  3 bulan"
        Me.CheckBox3bulan.UseVisualStyleBackColor = True
        '
        'CheckBox1bulan
        '
        Me.CheckBox1bulan.Location = New System.Drawing.Point(26, 127)
        Me.CheckBox1bulan.Name = "CheckBox1bulan"
        Me.CheckBox1bulan.Size = New System.Drawing.Size(141, 19)
        Me.CheckBox1bulan.TabIndex = 10
        Me.CheckBox1bulan.Text = "Berlangganan 1 bulan"
        Me.CheckBox1bulan.UseVisualStyleBackColor = True
        '
        'Waktu
        '
        Me.Waktu.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Waktu.Location = New System.Drawing.Point(137, 42)
        Me.Waktu.Name = "Waktu"
        Me.Waktu.Size = New System.Drawing.Size(279, 32)
        Me.Waktu.TabIndex = 8
        Me.Waktu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Timer1
        '
        '
        'txthdd
        '
        Me.txthdd.Location = New System.Drawing.Point(-180, 408)
        Me.txthdd.Name = "txthdd"
        Me.txthdd.Size = New System.Drawing.Size(84, 23)
        Me.txthdd.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(150, 398)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(132, 15)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "BRI  : 000000000000000  "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(399, 398)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(167, 15)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Atas nama : Budi Santoso"
        '
        'faktivasilagi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(963, 549)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txthdd)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "faktivasilagi"
        Me.Text = "Berlangganan"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents Masuk As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Waktu As TextBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents txthdd As TextBox
    Friend WithEvents CheckBox1tahun As CheckBox
    Friend WithEvents CheckBox6bulan As CheckBox
    Friend WithEvents CheckBox3bulan As CheckBox
    Friend WithEvents CheckBox1bulan As CheckBox
    Friend WithEvents ButtonBatal As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents ButtonKeluar As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
End Class
