<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class findukbarang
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(findukbarang))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnTambahToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCariToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMajuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMundurToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHapusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKeluarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtKodeBrg = New System.Windows.Forms.TextBox()
        Me.txtNamaBrg = New System.Windows.Forms.TextBox()
        Me.txtCari = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnTambahToolStripMenuItem, Me.mnCariToolStripMenuItem, Me.mnMajuToolStripMenuItem, Me.mnMundurToolStripMenuItem, Me.mnHapusToolStripMenuItem, Me.mnKeluarToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(800, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnTambahToolStripMenuItem
        '
        Me.mnTambahToolStripMenuItem.Name = "mnTambahToolStripMenuItem"
        Me.mnTambahToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.mnTambahToolStripMenuItem.Text = "Tambah"
        '
        'mnCariToolStripMenuItem
        '
        Me.mnCariToolStripMenuItem.Name = "mnCariToolStripMenuItem"
        Me.mnCariToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.mnCariToolStripMenuItem.Text = "Cari"
        '
        'mnMajuToolStripMenuItem
        '
        Me.mnMajuToolStripMenuItem.Name = "mnMajuToolStripMenuItem"
        Me.mnMajuToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.mnMajuToolStripMenuItem.Text = "Maju"
        '
        'mnMundurToolStripMenuItem
        '
        Me.mnMundurToolStripMenuItem.Name = "mnMundurToolStripMenuItem"
        Me.mnMundurToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.mnMundurToolStripMenuItem.Text = "Mundur"
        '
        'mnHapusToolStripMenuItem
        '
        Me.mnHapusToolStripMenuItem.Name = "mnHapusToolStripMenuItem"
        Me.mnHapusToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.mnHapusToolStripMenuItem.Text = "Hapus"
        '
        'mnKeluarToolStripMenuItem
        '
        Me.mnKeluarToolStripMenuItem.Name = "mnKeluarToolStripMenuItem"
        Me.mnKeluarToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.mnKeluarToolStripMenuItem.Text = "Keluar"
        '
        'txtKodeBrg
        '
        Me.txtKodeBrg.Location = New System.Drawing.Point(221, 107)
        Me.txtKodeBrg.Name = "txtKodeBrg"
        Me.txtKodeBrg.Size = New System.Drawing.Size(295, 23)
        Me.txtKodeBrg.TabIndex = 1
        '
        'txtNamaBrg
        '
        Me.txtNamaBrg.Location = New System.Drawing.Point(221, 149)
        Me.txtNamaBrg.Name = "txtNamaBrg"
        Me.txtNamaBrg.Size = New System.Drawing.Size(295, 23)
        Me.txtNamaBrg.TabIndex = 2
        '
        'txtCari
        '
        Me.txtCari.Location = New System.Drawing.Point(221, 225)
        Me.txtCari.Name = "txtCari"
        Me.txtCari.Size = New System.Drawing.Size(295, 23)
        Me.txtCari.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(98, 115)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Kode Barang"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(98, 157)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Nama Barang"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(98, 233)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Cari Kode/Nama"
        '
        'findukbarang
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCari)
        Me.Controls.Add(Me.txtNamaBrg)
        Me.Controls.Add(Me.txtKodeBrg)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "findukbarang"
        Me.Text = "Data Induk Barang"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents mnTambahToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnCariToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnMajuToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnMundurToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnHapusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnKeluarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents txtKodeBrg As TextBox
    Friend WithEvents txtNamaBrg As TextBox
    Friend WithEvents txtCari As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
End Class
