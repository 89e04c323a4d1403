<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fmainmenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fmainmenu))
        MenuStrip1 = New MenuStrip()
        TransaksiToolStripMenuItem = New ToolStripMenuItem()
        DataIndukToolStripMenuItem = New ToolStripMenuItem()
        BarangToolStripMenuItem = New ToolStripMenuItem()
        OperatorToolStripMenuItem = New ToolStripMenuItem()
        LaporanToolStripMenuItem = New ToolStripMenuItem()
        SystemToolStripMenuItem = New ToolStripMenuItem()
        mnIndikatorToolStripMenuItem = New ToolStripMenuItem()
        EditAdminToolStripMenuItem = New ToolStripMenuItem()
        EditOperatorToolStripMenuItem = New ToolStripMenuItem()
        HapusDataToolStripMenuItem = New ToolStripMenuItem()
        TimbangManualToolStripMenuItem = New ToolStripMenuItem()
        LoginToolStripMenuItem = New ToolStripMenuItem()
        RegistrasiToolStripMenuItem = New ToolStripMenuItem()
        KeluarToolStripMenuItem = New ToolStripMenuItem()
        MenuStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' MenuStrip1
        ' 
        MenuStrip1.Items.AddRange(New ToolStripItem() {TransaksiToolStripMenuItem, DataIndukToolStripMenuItem, LaporanToolStripMenuItem, SystemToolStripMenuItem, LoginToolStripMenuItem, RegistrasiToolStripMenuItem, KeluarToolStripMenuItem})
        MenuStrip1.Location = New Point(0, 0)
        MenuStrip1.Name = "MenuStrip1"
        MenuStrip1.Size = New Size(800, 24)
        MenuStrip1.TabIndex = 1
        MenuStrip1.Text = "MenuStrip1"
        ' 
        ' TransaksiToolStripMenuItem
        ' 
        TransaksiToolStripMenuItem.Name = "TransaksiToolStripMenuItem"
        TransaksiToolStripMenuItem.Size = New Size(66, 20)
        TransaksiToolStripMenuItem.Text = "Transaksi"
        ' 
        ' DataIndukToolStripMenuItem
        ' 
        DataIndukToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {BarangToolStripMenuItem, OperatorToolStripMenuItem})
        DataIndukToolStripMenuItem.Name = "DataIndukToolStripMenuItem"
        DataIndukToolStripMenuItem.Size = New Size(76, 20)
        DataIndukToolStripMenuItem.Text = "Data Induk"
        ' 
        ' BarangToolStripMenuItem
        ' 
        BarangToolStripMenuItem.Name = "BarangToolStripMenuItem"
        BarangToolStripMenuItem.Size = New Size(121, 22)
        BarangToolStripMenuItem.Text = "Barang"
        ' 
        ' OperatorToolStripMenuItem
        ' 
        OperatorToolStripMenuItem.Name = "OperatorToolStripMenuItem"
        OperatorToolStripMenuItem.Size = New Size(121, 22)
        OperatorToolStripMenuItem.Text = "Operator"
        ' 
        ' LaporanToolStripMenuItem
        ' 
        LaporanToolStripMenuItem.Name = "LaporanToolStripMenuItem"
        LaporanToolStripMenuItem.Size = New Size(62, 20)
        LaporanToolStripMenuItem.Text = "Laporan"
        ' 
        ' SystemToolStripMenuItem
        ' 
        SystemToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {mnIndikatorToolStripMenuItem, EditAdminToolStripMenuItem, EditOperatorToolStripMenuItem, HapusDataToolStripMenuItem, TimbangManualToolStripMenuItem})
        SystemToolStripMenuItem.Name = "SystemToolStripMenuItem"
        SystemToolStripMenuItem.Size = New Size(57, 20)
        SystemToolStripMenuItem.Text = "System"
        ' 
        ' mnIndikatorToolStripMenuItem
        ' 
        mnIndikatorToolStripMenuItem.Name = "mnIndikatorToolStripMenuItem"
        mnIndikatorToolStripMenuItem.Size = New Size(180, 22)
        mnIndikatorToolStripMenuItem.Text = "Indikator"
        ' 
        ' EditAdminToolStripMenuItem
        ' 
        EditAdminToolStripMenuItem.Name = "EditAdminToolStripMenuItem"
        EditAdminToolStripMenuItem.Size = New Size(180, 22)
        EditAdminToolStripMenuItem.Text = "Edit Admin"
        ' 
        ' EditOperatorToolStripMenuItem
        ' 
        EditOperatorToolStripMenuItem.Name = "EditOperatorToolStripMenuItem"
        EditOperatorToolStripMenuItem.Size = New Size(180, 22)
        EditOperatorToolStripMenuItem.Text = "Edit Operator"
        ' 
        ' HapusDataToolStripMenuItem
        ' 
        HapusDataToolStripMenuItem.Name = "HapusDataToolStripMenuItem"
        HapusDataToolStripMenuItem.Size = New Size(180, 22)
        HapusDataToolStripMenuItem.Text = "Hapus Data"
        ' 
        ' TimbangManualToolStripMenuItem
        ' 
        TimbangManualToolStripMenuItem.Name = "TimbangManualToolStripMenuItem"
        TimbangManualToolStripMenuItem.Size = New Size(180, 22)
        TimbangManualToolStripMenuItem.Text = "Pencatatan Manual"
        ' 
        ' LoginToolStripMenuItem
        ' 
        LoginToolStripMenuItem.Name = "LoginToolStripMenuItem"
        LoginToolStripMenuItem.Size = New Size(49, 20)
        LoginToolStripMenuItem.Text = "Login"
        LoginToolStripMenuItem.Visible = False
        ' 
        ' RegistrasiToolStripMenuItem
        ' 
        RegistrasiToolStripMenuItem.Name = "RegistrasiToolStripMenuItem"
        RegistrasiToolStripMenuItem.Size = New Size(69, 20)
        RegistrasiToolStripMenuItem.Text = "Registrasi"
        ' 
        ' KeluarToolStripMenuItem
        ' 
        KeluarToolStripMenuItem.Name = "KeluarToolStripMenuItem"
        KeluarToolStripMenuItem.Size = New Size(52, 20)
        KeluarToolStripMenuItem.Text = "Keluar"
        KeluarToolStripMenuItem.Visible = False
        ' 
        ' fmainmenu
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New Size(800, 450)
        Controls.Add(MenuStrip1)
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        IsMdiContainer = True
        MainMenuStrip = MenuStrip1
        MinimizeBox = False
        Name = "fmainmenu"
        Text = "Elbetro Timbang"
        MenuStrip1.ResumeLayout(False)
        MenuStrip1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents TransaksiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DataIndukToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BarangToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OperatorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LaporanToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SystemToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LoginToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RegistrasiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KeluarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnIndikatorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EditAdminToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EditOperatorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HapusDataToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TimbangManualToolStripMenuItem As ToolStripMenuItem
End Class
