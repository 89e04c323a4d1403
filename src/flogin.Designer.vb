<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class flogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(flogin))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPasslog = New System.Windows.Forms.TextBox()
        Me.txtkodelog = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.waktu = New System.Windows.Forms.Label()
        Me.txtAlter = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtPasslog)
        Me.GroupBox1.Controls.Add(Me.txtkodelog)
        Me.GroupBox1.Location = New System.Drawing.Point(25, 33)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(304, 142)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Login"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 15)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Password"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Kode "
        '
        'txtPasslog
        '
        Me.txtPasslog.Location = New System.Drawing.Point(90, 70)
        Me.txtPasslog.Name = "txtPasslog"
        Me.txtPasslog.Size = New System.Drawing.Size(184, 23)
        Me.txtPasslog.TabIndex = 5
        '
        'txtkodelog
        '
        Me.txtkodelog.Location = New System.Drawing.Point(90, 36)
        Me.txtkodelog.Name = "txtkodelog"
        Me.txtkodelog.Size = New System.Drawing.Size(184, 23)
        Me.txtkodelog.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.waktu)
        Me.GroupBox2.Controls.Add(Me.txtAlter)
        Me.GroupBox2.Location = New System.Drawing.Point(25, 194)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(304, 133)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Alternatif"
        '
        'waktu
        '
        Me.waktu.Font = New System.Drawing.Font("Segoe UI", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.waktu.Location = New System.Drawing.Point(15, 61)
        Me.waktu.Name = "waktu"
        Me.waktu.Size = New System.Drawing.Size(274, 47)
        Me.waktu.TabIndex = 7
        Me.waktu.Text = "Label3"
        Me.waktu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAlter
        '
        Me.txtAlter.Location = New System.Drawing.Point(15, 22)
        Me.txtAlter.Name = "txtAlter"
        Me.txtAlter.Size = New System.Drawing.Size(274, 23)
        Me.txtAlter.TabIndex = 6
        '
        'flogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 503)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "flogin"
        Me.Text = "Login"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtPasslog As TextBox
    Friend WithEvents txtkodelog As TextBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents txtAlter As TextBox
    Friend WithEvents waktu As Label
End Class
