<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fIndikator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fIndikator))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnUbahToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKeluarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.txtStarPos = New System.Windows.Forms.TextBox()
        Me.txtSplitChar = New System.Windows.Forms.TextBox()
        Me.txtStopBits = New System.Windows.Forms.TextBox()
        Me.txtDataBits = New System.Windows.Forms.TextBox()
        Me.txtParity = New System.Windows.Forms.TextBox()
        Me.txtBaudRate = New System.Windows.Forms.TextBox()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnUbahToolStripMenuItem, Me.mnKeluarToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(800, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnUbahToolStripMenuItem
        '
        Me.mnUbahToolStripMenuItem.Name = "mnUbahToolStripMenuItem"
        Me.mnUbahToolStripMenuItem.Size = New System.Drawing.Size(47, 20)
        Me.mnUbahToolStripMenuItem.Text = "Ubah"
        '
        'mnKeluarToolStripMenuItem
        '
        Me.mnKeluarToolStripMenuItem.Name = "mnKeluarToolStripMenuItem"
        Me.mnKeluarToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.mnKeluarToolStripMenuItem.Text = "Keluar"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtLength)
        Me.GroupBox1.Controls.Add(Me.txtStarPos)
        Me.GroupBox1.Controls.Add(Me.txtSplitChar)
        Me.GroupBox1.Controls.Add(Me.txtStopBits)
        Me.GroupBox1.Controls.Add(Me.txtDataBits)
        Me.GroupBox1.Controls.Add(Me.txtParity)
        Me.GroupBox1.Controls.Add(Me.txtBaudRate)
        Me.GroupBox1.Controls.Add(Me.txtPort)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 41)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 331)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parameter"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(31, 257)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 15)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "Length"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(31, 228)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 15)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "StarPos"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(31, 199)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 15)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "SplitChr"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(31, 170)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 15)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "StopBits"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 141)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 15)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "DataBits"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 15)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Parity"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 15)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "BaudRate"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 15)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Port"
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(138, 257)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(100, 23)
        Me.txtLength.TabIndex = 24
        '
        'txtStarPos
        '
        Me.txtStarPos.Location = New System.Drawing.Point(138, 228)
        Me.txtStarPos.Name = "txtStarPos"
        Me.txtStarPos.Size = New System.Drawing.Size(100, 23)
        Me.txtStarPos.TabIndex = 23
        '
        'txtSplitChar
        '
        Me.txtSplitChar.Location = New System.Drawing.Point(138, 199)
        Me.txtSplitChar.Name = "txtSplitChar"
        Me.txtSplitChar.Size = New System.Drawing.Size(100, 23)
        Me.txtSplitChar.TabIndex = 22
        '
        'txtStopBits
        '
        Me.txtStopBits.Location = New System.Drawing.Point(138, 170)
        Me.txtStopBits.Name = "txtStopBits"
        Me.txtStopBits.Size = New System.Drawing.Size(100, 23)
        Me.txtStopBits.TabIndex = 21
        '
        'txtDataBits
        '
        Me.txtDataBits.Location = New System.Drawing.Point(138, 141)
        Me.txtDataBits.Name = "txtDataBits"
        Me.txtDataBits.Size = New System.Drawing.Size(100, 23)
        Me.txtDataBits.TabIndex = 20
        '
        'txtParity
        '
        Me.txtParity.Location = New System.Drawing.Point(138, 112)
        Me.txtParity.Name = "txtParity"
        Me.txtParity.Size = New System.Drawing.Size(100, 23)
        Me.txtParity.TabIndex = 19
        '
        'txtBaudRate
        '
        Me.txtBaudRate.Location = New System.Drawing.Point(138, 83)
        Me.txtBaudRate.Name = "txtBaudRate"
        Me.txtBaudRate.Size = New System.Drawing.Size(100, 23)
        Me.txtBaudRate.TabIndex = 18
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(138, 54)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(100, 23)
        Me.txtPort.TabIndex = 17
        '
        'fIndikator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "fIndikator"
        Me.Text = "Data Indikator"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents mnUbahToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnKeluarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtLength As TextBox
    Friend WithEvents txtStarPos As TextBox
    Friend WithEvents txtSplitChar As TextBox
    Friend WithEvents txtStopBits As TextBox
    Friend WithEvents txtDataBits As TextBox
    Friend WithEvents txtParity As TextBox
    Friend WithEvents txtBaudRate As TextBox
    Friend WithEvents txtPort As TextBox
End Class
