<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReadTraiCSVService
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReadTraiCSVService))
        Me.cmddopen1 = New System.Windows.Forms.Button()
        Me.cmdsopen1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmddbrowse1 = New System.Windows.Forms.Button()
        Me.txtdfile1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdsbrowse1 = New System.Windows.Forms.Button()
        Me.txtsfile1 = New System.Windows.Forms.TextBox()
        Me.chklstservicecode = New System.Windows.Forms.CheckedListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtlog = New System.Windows.Forms.TextBox()
        Me.cmdFull = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdshrinklog = New System.Windows.Forms.Button()
        Me.cmdcreatepk = New System.Windows.Forms.Button()
        Me.cmdblock = New System.Windows.Forms.Button()
        Me.cmdblockinfo = New System.Windows.Forms.Button()
        Me.cmdallow = New System.Windows.Forms.Button()
        Me.cmdremovepk = New System.Windows.Forms.Button()
        Me.cmdtruncate = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdclose = New System.Windows.Forms.Button()
        Me.cmdstart1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmddopen1
        '
        Me.cmddopen1.Location = New System.Drawing.Point(759, 142)
        Me.cmddopen1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmddopen1.Name = "cmddopen1"
        Me.cmddopen1.Size = New System.Drawing.Size(58, 32)
        Me.cmddopen1.TabIndex = 6
        Me.cmddopen1.Text = "Open"
        Me.cmddopen1.UseVisualStyleBackColor = True
        '
        'cmdsopen1
        '
        Me.cmdsopen1.Location = New System.Drawing.Point(759, 108)
        Me.cmdsopen1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdsopen1.Name = "cmdsopen1"
        Me.cmdsopen1.Size = New System.Drawing.Size(58, 32)
        Me.cmdsopen1.TabIndex = 3
        Me.cmdsopen1.Text = "Open"
        Me.cmdsopen1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 151)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 14)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Destination Folder :"
        '
        'cmddbrowse1
        '
        Me.cmddbrowse1.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddbrowse1.Location = New System.Drawing.Point(708, 141)
        Me.cmddbrowse1.Name = "cmddbrowse1"
        Me.cmddbrowse1.Size = New System.Drawing.Size(45, 32)
        Me.cmddbrowse1.TabIndex = 5
        Me.cmddbrowse1.Text = "..."
        Me.cmddbrowse1.UseVisualStyleBackColor = True
        '
        'txtdfile1
        '
        Me.txtdfile1.Location = New System.Drawing.Point(149, 148)
        Me.txtdfile1.Name = "txtdfile1"
        Me.txtdfile1.Size = New System.Drawing.Size(553, 22)
        Me.txtdfile1.TabIndex = 4
        Me.txtdfile1.Text = "C:\NDNC Import Files\"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(45, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 14)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Source Folder :"
        '
        'cmdsbrowse1
        '
        Me.cmdsbrowse1.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsbrowse1.Location = New System.Drawing.Point(707, 108)
        Me.cmdsbrowse1.Name = "cmdsbrowse1"
        Me.cmdsbrowse1.Size = New System.Drawing.Size(45, 32)
        Me.cmdsbrowse1.TabIndex = 2
        Me.cmdsbrowse1.Text = "..."
        Me.cmdsbrowse1.UseVisualStyleBackColor = True
        '
        'txtsfile1
        '
        Me.txtsfile1.Location = New System.Drawing.Point(149, 114)
        Me.txtsfile1.Name = "txtsfile1"
        Me.txtsfile1.Size = New System.Drawing.Size(553, 22)
        Me.txtsfile1.TabIndex = 1
        '
        'chklstservicecode
        '
        Me.chklstservicecode.CheckOnClick = True
        Me.chklstservicecode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chklstservicecode.FormattingEnabled = True
        Me.chklstservicecode.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.chklstservicecode.Location = New System.Drawing.Point(149, 7)
        Me.chklstservicecode.MultiColumn = True
        Me.chklstservicecode.Name = "chklstservicecode"
        Me.chklstservicecode.Size = New System.Drawing.Size(553, 100)
        Me.chklstservicecode.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 14)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "Service Area Code :"
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(307, 223)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 14)
        Me.Label12.TabIndex = 71
        Me.Label12.Text = "Log:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(78, 454)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 14)
        Me.Label11.TabIndex = 70
        Me.Label11.Text = "(Optional)"
        '
        'txtlog
        '
        Me.txtlog.Location = New System.Drawing.Point(310, 243)
        Me.txtlog.Multiline = True
        Me.txtlog.Name = "txtlog"
        Me.txtlog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtlog.Size = New System.Drawing.Size(507, 271)
        Me.txtlog.TabIndex = 69
        '
        'cmdFull
        '
        Me.cmdFull.Location = New System.Drawing.Point(460, 180)
        Me.cmdFull.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdFull.Name = "cmdFull"
        Me.cmdFull.Size = New System.Drawing.Size(221, 35)
        Me.cmdFull.TabIndex = 68
        Me.cmdFull.Text = "Full Process Step1 to Step8"
        Me.cmdFull.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(99, 440)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 14)
        Me.Label7.TabIndex = 67
        Me.Label7.Text = "Step8:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(99, 405)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 14)
        Me.Label8.TabIndex = 66
        Me.Label8.Text = "Step7:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(99, 369)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 14)
        Me.Label9.TabIndex = 65
        Me.Label9.Text = "Step6:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(99, 334)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 14)
        Me.Label10.TabIndex = 64
        Me.Label10.Text = "Step5:"
        '
        'cmdshrinklog
        '
        Me.cmdshrinklog.Location = New System.Drawing.Point(150, 434)
        Me.cmdshrinklog.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdshrinklog.Name = "cmdshrinklog"
        Me.cmdshrinklog.Size = New System.Drawing.Size(117, 27)
        Me.cmdshrinklog.TabIndex = 63
        Me.cmdshrinklog.Text = "Shrink LogFile"
        Me.cmdshrinklog.UseVisualStyleBackColor = True
        '
        'cmdcreatepk
        '
        Me.cmdcreatepk.Location = New System.Drawing.Point(150, 393)
        Me.cmdcreatepk.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdcreatepk.Name = "cmdcreatepk"
        Me.cmdcreatepk.Size = New System.Drawing.Size(117, 38)
        Me.cmdcreatepk.TabIndex = 62
        Me.cmdcreatepk.Text = "Create Primary Key"
        Me.cmdcreatepk.UseVisualStyleBackColor = True
        '
        'cmdblock
        '
        Me.cmdblock.Location = New System.Drawing.Point(150, 363)
        Me.cmdblock.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdblock.Name = "cmdblock"
        Me.cmdblock.Size = New System.Drawing.Size(117, 27)
        Me.cmdblock.TabIndex = 61
        Me.cmdblock.Text = "Insert BlockNos"
        Me.cmdblock.UseVisualStyleBackColor = True
        '
        'cmdblockinfo
        '
        Me.cmdblockinfo.Location = New System.Drawing.Point(150, 322)
        Me.cmdblockinfo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdblockinfo.Name = "cmdblockinfo"
        Me.cmdblockinfo.Size = New System.Drawing.Size(117, 38)
        Me.cmdblockinfo.TabIndex = 60
        Me.cmdblockinfo.Text = "Insert BlockNosInfo"
        Me.cmdblockinfo.UseVisualStyleBackColor = True
        '
        'cmdallow
        '
        Me.cmdallow.Location = New System.Drawing.Point(150, 281)
        Me.cmdallow.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdallow.Name = "cmdallow"
        Me.cmdallow.Size = New System.Drawing.Size(117, 38)
        Me.cmdallow.TabIndex = 59
        Me.cmdallow.Text = "Insert AllowVoiceCalls"
        Me.cmdallow.UseVisualStyleBackColor = True
        '
        'cmdremovepk
        '
        Me.cmdremovepk.Location = New System.Drawing.Point(150, 240)
        Me.cmdremovepk.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdremovepk.Name = "cmdremovepk"
        Me.cmdremovepk.Size = New System.Drawing.Size(117, 38)
        Me.cmdremovepk.TabIndex = 58
        Me.cmdremovepk.Text = "Remove Primary Key"
        Me.cmdremovepk.UseVisualStyleBackColor = True
        '
        'cmdtruncate
        '
        Me.cmdtruncate.Location = New System.Drawing.Point(150, 210)
        Me.cmdtruncate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdtruncate.Name = "cmdtruncate"
        Me.cmdtruncate.Size = New System.Drawing.Size(117, 27)
        Me.cmdtruncate.TabIndex = 57
        Me.cmdtruncate.Text = "Truncate"
        Me.cmdtruncate.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(99, 293)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 14)
        Me.Label6.TabIndex = 56
        Me.Label6.Text = "Step4:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(99, 252)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 14)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "Step3:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(99, 216)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 14)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "Step2:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(99, 186)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 14)
        Me.Label13.TabIndex = 53
        Me.Label13.Text = "Step1:"
        '
        'cmdclose
        '
        Me.cmdclose.Location = New System.Drawing.Point(381, 520)
        Me.cmdclose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(83, 25)
        Me.cmdclose.TabIndex = 52
        Me.cmdclose.Text = "Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'cmdstart1
        '
        Me.cmdstart1.Location = New System.Drawing.Point(150, 180)
        Me.cmdstart1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdstart1.Name = "cmdstart1"
        Me.cmdstart1.Size = New System.Drawing.Size(117, 27)
        Me.cmdstart1.TabIndex = 51
        Me.cmdstart1.Text = "Process"
        Me.cmdstart1.UseVisualStyleBackColor = True
        '
        'frmReadTraiCSVService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(830, 549)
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
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.cmdstart1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chklstservicecode)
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
        Me.Name = "frmReadTraiCSVService"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Process TRAI CSV according to Service Area Code"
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
    Friend WithEvents chklstservicecode As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtlog As System.Windows.Forms.TextBox
    Friend WithEvents cmdFull As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdshrinklog As System.Windows.Forms.Button
    Friend WithEvents cmdcreatepk As System.Windows.Forms.Button
    Friend WithEvents cmdblock As System.Windows.Forms.Button
    Friend WithEvents cmdblockinfo As System.Windows.Forms.Button
    Friend WithEvents cmdallow As System.Windows.Forms.Button
    Friend WithEvents cmdremovepk As System.Windows.Forms.Button
    Friend WithEvents cmdtruncate As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents cmdstart1 As System.Windows.Forms.Button
End Class
