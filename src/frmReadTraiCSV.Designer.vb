<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReadTraiCSV
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReadTraiCSV))
        Me.cmddopen1 = New System.Windows.Forms.Button()
        Me.cmdsopen1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmddbrowse1 = New System.Windows.Forms.Button()
        Me.txtdfile1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdsbrowse1 = New System.Windows.Forms.Button()
        Me.txtsfile1 = New System.Windows.Forms.TextBox()
        Me.cmdstart1 = New System.Windows.Forms.Button()
        Me.cmdclose = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdtruncate = New System.Windows.Forms.Button()
        Me.cmdremovepk = New System.Windows.Forms.Button()
        Me.cmdallow = New System.Windows.Forms.Button()
        Me.cmdblockinfo = New System.Windows.Forms.Button()
        Me.cmdblock = New System.Windows.Forms.Button()
        Me.cmdcreatepk = New System.Windows.Forms.Button()
        Me.cmdshrinklog = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdFull = New System.Windows.Forms.Button()
        Me.txtlog = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmddopen1
        '
        Me.cmddopen1.Location = New System.Drawing.Point(748, 41)
        Me.cmddopen1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmddopen1.Name = "cmddopen1"
        Me.cmddopen1.Size = New System.Drawing.Size(58, 32)
        Me.cmddopen1.TabIndex = 5
        Me.cmddopen1.Text = "Open"
        Me.cmddopen1.UseVisualStyleBackColor = True
        '
        'cmdsopen1
        '
        Me.cmdsopen1.Location = New System.Drawing.Point(748, 6)
        Me.cmdsopen1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdsopen1.Name = "cmdsopen1"
        Me.cmdsopen1.Size = New System.Drawing.Size(58, 32)
        Me.cmdsopen1.TabIndex = 2
        Me.cmdsopen1.Text = "Open"
        Me.cmdsopen1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 14)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Destination Folder :"
        '
        'cmddbrowse1
        '
        Me.cmddbrowse1.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddbrowse1.Location = New System.Drawing.Point(697, 40)
        Me.cmddbrowse1.Name = "cmddbrowse1"
        Me.cmddbrowse1.Size = New System.Drawing.Size(45, 32)
        Me.cmddbrowse1.TabIndex = 4
        Me.cmddbrowse1.Text = "..."
        Me.cmddbrowse1.UseVisualStyleBackColor = True
        '
        'txtdfile1
        '
        Me.txtdfile1.Location = New System.Drawing.Point(138, 47)
        Me.txtdfile1.Name = "txtdfile1"
        Me.txtdfile1.Size = New System.Drawing.Size(553, 22)
        Me.txtdfile1.TabIndex = 3
        Me.txtdfile1.Text = "C:\NDNC Import Files\"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(34, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 14)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Source Folder :"
        '
        'cmdsbrowse1
        '
        Me.cmdsbrowse1.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsbrowse1.Location = New System.Drawing.Point(696, 6)
        Me.cmdsbrowse1.Name = "cmdsbrowse1"
        Me.cmdsbrowse1.Size = New System.Drawing.Size(45, 32)
        Me.cmdsbrowse1.TabIndex = 1
        Me.cmdsbrowse1.Text = "..."
        Me.cmdsbrowse1.UseVisualStyleBackColor = True
        '
        'txtsfile1
        '
        Me.txtsfile1.Location = New System.Drawing.Point(138, 12)
        Me.txtsfile1.Name = "txtsfile1"
        Me.txtsfile1.Size = New System.Drawing.Size(553, 22)
        Me.txtsfile1.TabIndex = 0
        '
        'cmdstart1
        '
        Me.cmdstart1.Location = New System.Drawing.Point(148, 144)
        Me.cmdstart1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdstart1.Name = "cmdstart1"
        Me.cmdstart1.Size = New System.Drawing.Size(117, 27)
        Me.cmdstart1.TabIndex = 6
        Me.cmdstart1.Text = "Process"
        Me.cmdstart1.UseVisualStyleBackColor = True
        '
        'cmdclose
        '
        Me.cmdclose.Location = New System.Drawing.Point(369, 418)
        Me.cmdclose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(83, 25)
        Me.cmdclose.TabIndex = 7
        Me.cmdclose.Text = "Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(92, 150)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 14)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Step1:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(92, 214)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 14)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Step2:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(92, 271)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 14)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Step3:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(92, 329)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 14)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "Step4:"
        Me.Label6.Visible = False
        '
        'cmdtruncate
        '
        Me.cmdtruncate.Location = New System.Drawing.Point(148, 208)
        Me.cmdtruncate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdtruncate.Name = "cmdtruncate"
        Me.cmdtruncate.Size = New System.Drawing.Size(117, 27)
        Me.cmdtruncate.TabIndex = 36
        Me.cmdtruncate.Text = "Truncate"
        Me.cmdtruncate.UseVisualStyleBackColor = True
        '
        'cmdremovepk
        '
        Me.cmdremovepk.Location = New System.Drawing.Point(148, 411)
        Me.cmdremovepk.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdremovepk.Name = "cmdremovepk"
        Me.cmdremovepk.Size = New System.Drawing.Size(117, 38)
        Me.cmdremovepk.TabIndex = 37
        Me.cmdremovepk.Text = "Remove Primary Key"
        Me.cmdremovepk.UseVisualStyleBackColor = True
        Me.cmdremovepk.Visible = False
        '
        'cmdallow
        '
        Me.cmdallow.Location = New System.Drawing.Point(148, 380)
        Me.cmdallow.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdallow.Name = "cmdallow"
        Me.cmdallow.Size = New System.Drawing.Size(117, 38)
        Me.cmdallow.TabIndex = 38
        Me.cmdallow.Text = "Insert AllowVoiceCalls"
        Me.cmdallow.UseVisualStyleBackColor = True
        Me.cmdallow.Visible = False
        '
        'cmdblockinfo
        '
        Me.cmdblockinfo.Location = New System.Drawing.Point(148, 391)
        Me.cmdblockinfo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdblockinfo.Name = "cmdblockinfo"
        Me.cmdblockinfo.Size = New System.Drawing.Size(117, 38)
        Me.cmdblockinfo.TabIndex = 39
        Me.cmdblockinfo.Text = "Insert BlockNosInfo"
        Me.cmdblockinfo.UseVisualStyleBackColor = True
        Me.cmdblockinfo.Visible = False
        '
        'cmdblock
        '
        Me.cmdblock.Location = New System.Drawing.Point(148, 265)
        Me.cmdblock.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdblock.Name = "cmdblock"
        Me.cmdblock.Size = New System.Drawing.Size(117, 27)
        Me.cmdblock.TabIndex = 40
        Me.cmdblock.Text = "Insert BlockNos"
        Me.cmdblock.UseVisualStyleBackColor = True
        '
        'cmdcreatepk
        '
        Me.cmdcreatepk.Location = New System.Drawing.Point(148, 317)
        Me.cmdcreatepk.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdcreatepk.Name = "cmdcreatepk"
        Me.cmdcreatepk.Size = New System.Drawing.Size(117, 38)
        Me.cmdcreatepk.TabIndex = 41
        Me.cmdcreatepk.Text = "Create Index Key"
        Me.cmdcreatepk.UseVisualStyleBackColor = True
        Me.cmdcreatepk.Visible = False
        '
        'cmdshrinklog
        '
        Me.cmdshrinklog.Location = New System.Drawing.Point(148, 391)
        Me.cmdshrinklog.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdshrinklog.Name = "cmdshrinklog"
        Me.cmdshrinklog.Size = New System.Drawing.Size(117, 27)
        Me.cmdshrinklog.TabIndex = 42
        Me.cmdshrinklog.Text = "Shrink LogFile"
        Me.cmdshrinklog.UseVisualStyleBackColor = True
        Me.cmdshrinklog.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(87, 415)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 14)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "Step8:"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(87, 418)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 14)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "Step7:"
        Me.Label8.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(77, 415)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 14)
        Me.Label9.TabIndex = 44
        Me.Label9.Text = "Step6:"
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(87, 404)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 14)
        Me.Label10.TabIndex = 43
        Me.Label10.Text = "Step5:"
        Me.Label10.Visible = False
        '
        'cmdFull
        '
        Me.cmdFull.Location = New System.Drawing.Point(448, 78)
        Me.cmdFull.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdFull.Name = "cmdFull"
        Me.cmdFull.Size = New System.Drawing.Size(221, 35)
        Me.cmdFull.TabIndex = 47
        Me.cmdFull.Text = "Full Process Step1 to Step3"
        Me.cmdFull.UseVisualStyleBackColor = True
        '
        'txtlog
        '
        Me.txtlog.Location = New System.Drawing.Point(298, 141)
        Me.txtlog.Multiline = True
        Me.txtlog.Name = "txtlog"
        Me.txtlog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtlog.Size = New System.Drawing.Size(507, 271)
        Me.txtlog.TabIndex = 48
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(66, 429)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 14)
        Me.Label11.TabIndex = 49
        Me.Label11.Text = "(Optional)"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(295, 121)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 14)
        Me.Label12.TabIndex = 50
        Me.Label12.Text = "Log:"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(517, 265)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(46, 16)
        Me.PictureBox1.TabIndex = 51
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'frmReadTraiCSV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(817, 448)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtlog)
        Me.Controls.Add(Me.cmdFull)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmdshrinklog)
        Me.Controls.Add(Me.cmdcreatepk)
        Me.Controls.Add(Me.cmdblock)
        Me.Controls.Add(Me.cmdblockinfo)
        Me.Controls.Add(Me.cmdallow)
        Me.Controls.Add(Me.cmdremovepk)
        Me.Controls.Add(Me.cmdtruncate)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.cmdstart1)
        Me.Controls.Add(Me.cmddopen1)
        Me.Controls.Add(Me.cmdsopen1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmddbrowse1)
        Me.Controls.Add(Me.txtdfile1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdsbrowse1)
        Me.Controls.Add(Me.txtsfile1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmReadTraiCSV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Process TRAI CSV"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmddopen1 As System.Windows.Forms.Button
    Friend WithEvents cmdsopen1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmddbrowse1 As System.Windows.Forms.Button
    Friend WithEvents txtdfile1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdsbrowse1 As System.Windows.Forms.Button
    Friend WithEvents txtsfile1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdstart1 As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdtruncate As System.Windows.Forms.Button
    Friend WithEvents cmdremovepk As System.Windows.Forms.Button
    Friend WithEvents cmdallow As System.Windows.Forms.Button
    Friend WithEvents cmdblockinfo As System.Windows.Forms.Button
    Friend WithEvents cmdblock As System.Windows.Forms.Button
    Friend WithEvents cmdcreatepk As System.Windows.Forms.Button
    Friend WithEvents cmdshrinklog As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdFull As System.Windows.Forms.Button
    Friend WithEvents txtlog As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
