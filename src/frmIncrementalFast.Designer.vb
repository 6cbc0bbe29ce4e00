<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIncrementalFast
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIncrementalFast))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtsfile1 = New System.Windows.Forms.TextBox()
        Me.cmdsbrowse1 = New System.Windows.Forms.Button()
        Me.cmdstart1 = New System.Windows.Forms.Button()
        Me.cmdclose = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtlog = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(34, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 14)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Source Folder :"
        '
        'txtsfile1
        '
        Me.txtsfile1.Location = New System.Drawing.Point(138, 12)
        Me.txtsfile1.Name = "txtsfile1"
        Me.txtsfile1.Size = New System.Drawing.Size(553, 22)
        Me.txtsfile1.TabIndex = 0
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
        'cmdstart1
        '
        Me.cmdstart1.Location = New System.Drawing.Point(138, 50)
        Me.cmdstart1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdstart1.Name = "cmdstart1"
        Me.cmdstart1.Size = New System.Drawing.Size(117, 27)
        Me.cmdstart1.TabIndex = 2
        Me.cmdstart1.Text = "Process"
        Me.cmdstart1.UseVisualStyleBackColor = True
        '
        'cmdclose
        '
        Me.cmdclose.Location = New System.Drawing.Point(330, 318)
        Me.cmdclose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(83, 25)
        Me.cmdclose.TabIndex = 4
        Me.cmdclose.Text = "Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(34, 88)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 14)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Log:"
        '
        'txtlog
        '
        Me.txtlog.Location = New System.Drawing.Point(37, 108)
        Me.txtlog.Multiline = True
        Me.txtlog.Name = "txtlog"
        Me.txtlog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtlog.Size = New System.Drawing.Size(704, 200)
        Me.txtlog.TabIndex = 3
        '
        'frmIncrementalFast
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(760, 355)
        Me.Controls.Add(Me.txtlog)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.cmdstart1)
        Me.Controls.Add(Me.cmdsbrowse1)
        Me.Controls.Add(Me.txtsfile1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmIncrementalFast"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Incremental - Fast"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtsfile1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdsbrowse1 As System.Windows.Forms.Button
    Friend WithEvents cmdstart1 As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtlog As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
