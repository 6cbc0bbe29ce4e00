<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGroup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGroup))
        Me.cmdadd = New System.Windows.Forms.Button
        Me.cmdclose = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtgroup = New System.Windows.Forms.TextBox
        Me.cmdsave = New System.Windows.Forms.Button
        Me.cmddelete = New System.Windows.Forms.Button
        Me.dggroup = New System.Windows.Forms.DataGrid
        Me.lblcount = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoused = New System.Windows.Forms.RadioButton
        Me.rdounused = New System.Windows.Forms.RadioButton
        Me.cmdedit = New System.Windows.Forms.Button
        CType(Me.dggroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdadd
        '
        Me.cmdadd.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdadd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdadd.Location = New System.Drawing.Point(11, 81)
        Me.cmdadd.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdadd.Name = "cmdadd"
        Me.cmdadd.Size = New System.Drawing.Size(56, 27)
        Me.cmdadd.TabIndex = 4
        Me.cmdadd.Text = "Add"
        '
        'cmdclose
        '
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdclose.Location = New System.Drawing.Point(98, 455)
        Me.cmdclose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(92, 27)
        Me.cmdclose.TabIndex = 8
        Me.cmdclose.Text = "Close"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 19)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 14)
        Me.Label4.TabIndex = 104
        Me.Label4.Text = "GroupName :"
        '
        'txtgroup
        '
        Me.txtgroup.Location = New System.Drawing.Point(101, 16)
        Me.txtgroup.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtgroup.Name = "txtgroup"
        Me.txtgroup.Size = New System.Drawing.Size(140, 22)
        Me.txtgroup.TabIndex = 0
        '
        'cmdsave
        '
        Me.cmdsave.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdsave.Location = New System.Drawing.Point(78, 81)
        Me.cmdsave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(56, 27)
        Me.cmdsave.TabIndex = 5
        Me.cmdsave.Text = "Save"
        '
        'cmddelete
        '
        Me.cmddelete.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddelete.Location = New System.Drawing.Point(212, 81)
        Me.cmddelete.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmddelete.Name = "cmddelete"
        Me.cmddelete.Size = New System.Drawing.Size(56, 27)
        Me.cmddelete.TabIndex = 6
        Me.cmddelete.Text = "Delete"
        '
        'dggroup
        '
        Me.dggroup.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.dggroup.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dggroup.DataMember = ""
        Me.dggroup.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dggroup.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dggroup.Location = New System.Drawing.Point(8, 128)
        Me.dggroup.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.dggroup.Name = "dggroup"
        Me.dggroup.PreferredColumnWidth = 100
        Me.dggroup.ReadOnly = True
        Me.dggroup.RowHeaderWidth = 20
        Me.dggroup.Size = New System.Drawing.Size(270, 325)
        Me.dggroup.TabIndex = 7
        '
        'lblcount
        '
        Me.lblcount.AutoSize = True
        Me.lblcount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcount.ForeColor = System.Drawing.Color.Black
        Me.lblcount.Location = New System.Drawing.Point(168, 111)
        Me.lblcount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblcount.Name = "lblcount"
        Me.lblcount.Size = New System.Drawing.Size(25, 14)
        Me.lblcount.TabIndex = 109
        Me.lblcount.Text = "<>"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoused)
        Me.GroupBox1.Controls.Add(Me.rdounused)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 39)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(259, 38)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'rdoused
        '
        Me.rdoused.AutoSize = True
        Me.rdoused.Location = New System.Drawing.Point(14, 15)
        Me.rdoused.Name = "rdoused"
        Me.rdoused.Size = New System.Drawing.Size(57, 18)
        Me.rdoused.TabIndex = 2
        Me.rdoused.TabStop = True
        Me.rdoused.Text = "Used"
        Me.rdoused.UseVisualStyleBackColor = True
        '
        'rdounused
        '
        Me.rdounused.AutoSize = True
        Me.rdounused.Location = New System.Drawing.Point(143, 14)
        Me.rdounused.Name = "rdounused"
        Me.rdounused.Size = New System.Drawing.Size(73, 18)
        Me.rdounused.TabIndex = 3
        Me.rdounused.TabStop = True
        Me.rdounused.Text = "Unused"
        Me.rdounused.UseVisualStyleBackColor = True
        '
        'cmdedit
        '
        Me.cmdedit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdedit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdedit.Location = New System.Drawing.Point(145, 83)
        Me.cmdedit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdedit.Name = "cmdedit"
        Me.cmdedit.Size = New System.Drawing.Size(56, 27)
        Me.cmdedit.TabIndex = 110
        Me.cmdedit.Text = "Edit"
        '
        'frmGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(284, 486)
        Me.Controls.Add(Me.cmdedit)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblcount)
        Me.Controls.Add(Me.dggroup)
        Me.Controls.Add(Me.cmddelete)
        Me.Controls.Add(Me.cmdsave)
        Me.Controls.Add(Me.txtgroup)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdadd)
        Me.Controls.Add(Me.cmdclose)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmGroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Group Master"
        CType(Me.dggroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdadd As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Private WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtgroup As System.Windows.Forms.TextBox
    Friend WithEvents cmdsave As System.Windows.Forms.Button
    Friend WithEvents cmddelete As System.Windows.Forms.Button
    Friend WithEvents dggroup As System.Windows.Forms.DataGrid
    Friend WithEvents lblcount As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoused As System.Windows.Forms.RadioButton
    Friend WithEvents rdounused As System.Windows.Forms.RadioButton
    Friend WithEvents cmdedit As System.Windows.Forms.Button
End Class
