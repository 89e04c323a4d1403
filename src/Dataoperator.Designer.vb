<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dataoperator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dataoperator))
        MenuStrip1 = New MenuStrip()
        TambahToolStripMenuItem = New ToolStripMenuItem()
        CariToolStripMenuItem = New ToolStripMenuItem()
        MajuToolStripMenuItem = New ToolStripMenuItem()
        MundurToolStripMenuItem = New ToolStripMenuItem()
        HapusToolStripMenuItem = New ToolStripMenuItem()
        KeluarToolStripMenuItem = New ToolStripMenuItem()
        txtKodeopr = New TextBox()
        txtNamaopr = New TextBox()
        txtPassopr = New TextBox()
        txtLevelopr = New TextBox()
        txtCari = New TextBox()
        Label1 = New Label()
        Label2 = New Label()
        Label3 = New Label()
        Label4 = New Label()
        Label5 = New Label()
        MenuStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' MenuStrip1
        ' 
        MenuStrip1.Items.AddRange(New ToolStripItem() {TambahToolStripMenuItem, CariToolStripMenuItem, MajuToolStripMenuItem, MundurToolStripMenuItem, HapusToolStripMenuItem, KeluarToolStripMenuItem})
        MenuStrip1.Location = New Point(0, 0)
        MenuStrip1.Name = "MenuStrip1"
        MenuStrip1.Size = New Size(800, 24)
        MenuStrip1.TabIndex = 0
        MenuStrip1.Text = "MenuStrip1"
        ' 
        ' TambahToolStripMenuItem
        ' 
        TambahToolStripMenuItem.Name = "TambahToolStripMenuItem"
        TambahToolStripMenuItem.Size = New Size(61, 20)
        TambahToolStripMenuItem.Text = "Tambah"
        ' 
        ' CariToolStripMenuItem
        ' 
        CariToolStripMenuItem.Name = "CariToolStripMenuItem"
        CariToolStripMenuItem.Size = New Size(40, 20)
        CariToolStripMenuItem.Text = "Cari"
        ' 
        ' MajuToolStripMenuItem
        ' 
        MajuToolStripMenuItem.Name = "MajuToolStripMenuItem"
        MajuToolStripMenuItem.Size = New Size(46, 20)
        MajuToolStripMenuItem.Text = "Maju"
        ' 
        ' MundurToolStripMenuItem
        ' 
        MundurToolStripMenuItem.Name = "MundurToolStripMenuItem"
        MundurToolStripMenuItem.Size = New Size(62, 20)
        MundurToolStripMenuItem.Text = "Mundur"
        ' 
        ' HapusToolStripMenuItem
        ' 
        HapusToolStripMenuItem.Name = "HapusToolStripMenuItem"
        HapusToolStripMenuItem.Size = New Size(53, 20)
        HapusToolStripMenuItem.Text = "Hapus"
        ' 
        ' KeluarToolStripMenuItem
        ' 
        KeluarToolStripMenuItem.Name = "KeluarToolStripMenuItem"
        KeluarToolStripMenuItem.Size = New Size(52, 20)
        KeluarToolStripMenuItem.Text = "Keluar"
        ' 
        ' txtKodeopr
        ' 
        txtKodeopr.Location = New Point(170, 79)
        txtKodeopr.Name = "txtKodeopr"
        txtKodeopr.Size = New Size(279, 23)
        txtKodeopr.TabIndex = 0
        ' 
        ' txtNamaopr
        ' 
        txtNamaopr.Location = New Point(170, 121)
        txtNamaopr.Name = "txtNamaopr"
        txtNamaopr.Size = New Size(279, 23)
        txtNamaopr.TabIndex = 2
        ' 
        ' txtPassopr
        ' 
        txtPassopr.Location = New Point(170, 169)
        txtPassopr.Name = "txtPassopr"
        txtPassopr.Size = New Size(279, 23)
        txtPassopr.TabIndex = 3
        ' 
        ' txtLevelopr
        ' 
        txtLevelopr.Location = New Point(170, 217)
        txtLevelopr.Name = "txtLevelopr"
        txtLevelopr.Size = New Size(279, 23)
        txtLevelopr.TabIndex = 4
        ' 
        ' txtCari
        ' 
        txtCari.Location = New Point(170, 270)
        txtCari.Name = "txtCari"
        txtCari.Size = New Size(279, 23)
        txtCari.TabIndex = 5
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(40, 87)
        Label1.Name = "Label1"
        Label1.Size = New Size(57, 15)
        Label1.TabIndex = 6
        Label1.Text = "Kode Opr"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(40, 129)
        Label2.Name = "Label2"
        Label2.Size = New Size(62, 15)
        Label2.TabIndex = 7
        Label2.Text = "Nama Opr"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(40, 177)
        Label3.Name = "Label3"
        Label3.Size = New Size(73, 15)
        Label3.TabIndex = 8
        Label3.Text = "Passwor Opr"
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(40, 225)
        Label4.Name = "Label4"
        Label4.Size = New Size(57, 15)
        Label4.TabIndex = 9
        Label4.Text = "Level Opr"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(40, 278)
        Label5.Name = "Label5"
        Label5.Size = New Size(84, 15)
        Label5.TabIndex = 10
        Label5.Text = "Cari Kode Opr "
        ' 
        ' Dataoperator
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(800, 450)
        Controls.Add(Label5)
        Controls.Add(Label4)
        Controls.Add(Label3)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Controls.Add(txtCari)
        Controls.Add(txtLevelopr)
        Controls.Add(txtPassopr)
        Controls.Add(txtNamaopr)
        Controls.Add(txtKodeopr)
        Controls.Add(MenuStrip1)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MainMenuStrip = MenuStrip1
        Name = "Dataoperator"
        Text = "Data Operator"
        MenuStrip1.ResumeLayout(False)
        MenuStrip1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents TambahToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CariToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HapusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KeluarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents txtKodeopr As TextBox
    Friend WithEvents txtNamaopr As TextBox
    Friend WithEvents txtPassopr As TextBox
    Friend WithEvents txtLevelopr As TextBox
    Friend WithEvents txtCari As TextBox
    Friend WithEvents MajuToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MundurToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
End Class
