<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCount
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCount))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblblock = New System.Windows.Forms.Label
        Me.lblinfo = New System.Windows.Forms.Label
        Me.lblallow = New System.Windows.Forms.Label
        Me.cmdclose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 14)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Block Numbers :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(190, 14)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Block Numbers with Category :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 14)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Allow Voice Calls :"
        '
        'lblblock
        '
        Me.lblblock.AutoSize = True
        Me.lblblock.ForeColor = System.Drawing.Color.Black
        Me.lblblock.Location = New System.Drawing.Point(215, 15)
        Me.lblblock.Name = "lblblock"
        Me.lblblock.Size = New System.Drawing.Size(25, 14)
        Me.lblblock.TabIndex = 4
        Me.lblblock.Text = "<>"
        '
        'lblinfo
        '
        Me.lblinfo.AutoSize = True
        Me.lblinfo.ForeColor = System.Drawing.Color.Black
        Me.lblinfo.Location = New System.Drawing.Point(215, 40)
        Me.lblinfo.Name = "lblinfo"
        Me.lblinfo.Size = New System.Drawing.Size(25, 14)
        Me.lblinfo.TabIndex = 5
        Me.lblinfo.Text = "<>"
        '
        'lblallow
        '
        Me.lblallow.AutoSize = True
        Me.lblallow.ForeColor = System.Drawing.Color.Black
        Me.lblallow.Location = New System.Drawing.Point(215, 65)
        Me.lblallow.Name = "lblallow"
        Me.lblallow.Size = New System.Drawing.Size(25, 14)
        Me.lblallow.TabIndex = 6
        Me.lblallow.Text = "<>"
        '
        'cmdclose
        '
        Me.cmdclose.Location = New System.Drawing.Point(105, 95)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(70, 27)
        Me.cmdclose.TabIndex = 0
        Me.cmdclose.Text = "Close"
        '
        'frmCount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(290, 135)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.lblallow)
        Me.Controls.Add(Me.lblinfo)
        Me.Controls.Add(Me.lblblock)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmCount"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Count"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblblock As System.Windows.Forms.Label
    Friend WithEvents lblinfo As System.Windows.Forms.Label
    Friend WithEvents lblallow As System.Windows.Forms.Label
    Friend WithEvents cmdclose As System.Windows.Forms.Button
End Class
