<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFilter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFilter))
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdbrowse = New System.Windows.Forms.Button
        Me.txtfile = New System.Windows.Forms.TextBox
        Me.cmdstart = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdsave = New System.Windows.Forms.Button
        Me.txtsavefile = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.cmdclose = New System.Windows.Forms.Button
        Me.label4 = New System.Windows.Forms.Label
        Me.cmbto = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 14)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Select Source File :"
        '
        'cmdbrowse
        '
        Me.cmdbrowse.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdbrowse.Location = New System.Drawing.Point(746, 6)
        Me.cmdbrowse.Name = "cmdbrowse"
        Me.cmdbrowse.Size = New System.Drawing.Size(45, 32)
        Me.cmdbrowse.TabIndex = 1
        Me.cmdbrowse.Text = "..."
        Me.cmdbrowse.UseVisualStyleBackColor = True
        '
        'txtfile
        '
        Me.txtfile.Location = New System.Drawing.Point(159, 12)
        Me.txtfile.Name = "txtfile"
        Me.txtfile.Size = New System.Drawing.Size(581, 22)
        Me.txtfile.TabIndex = 0
        '
        'cmdstart
        '
        Me.cmdstart.Location = New System.Drawing.Point(231, 96)
        Me.cmdstart.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdstart.Name = "cmdstart"
        Me.cmdstart.Size = New System.Drawing.Size(127, 25)
        Me.cmdstart.TabIndex = 5
        Me.cmdstart.Text = "Start Filter"
        Me.cmdstart.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 14)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Enter Filtered File :"
        '
        'cmdsave
        '
        Me.cmdsave.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsave.Location = New System.Drawing.Point(746, 63)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(45, 32)
        Me.cmdsave.TabIndex = 4
        Me.cmdsave.Text = "..."
        Me.cmdsave.UseVisualStyleBackColor = True
        '
        'txtsavefile
        '
        Me.txtsavefile.Location = New System.Drawing.Point(159, 69)
        Me.txtsavefile.Name = "txtsavefile"
        Me.txtsavefile.Size = New System.Drawing.Size(581, 22)
        Me.txtsavefile.TabIndex = 3
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'cmdclose
        '
        Me.cmdclose.Location = New System.Drawing.Point(481, 96)
        Me.cmdclose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(96, 25)
        Me.cmdclose.TabIndex = 6
        Me.cmdclose.Text = "Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label4.Location = New System.Drawing.Point(81, 44)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(77, 14)
        Me.label4.TabIndex = 275
        Me.label4.Text = "Mobile No :"
        '
        'cmbto
        '
        Me.cmbto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbto.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"})
        Me.cmbto.Location = New System.Drawing.Point(159, 40)
        Me.cmbto.Name = "cmbto"
        Me.cmbto.Size = New System.Drawing.Size(69, 23)
        Me.cmbto.TabIndex = 2
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(394, 102)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(46, 16)
        Me.PictureBox1.TabIndex = 285
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'frmFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(804, 130)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.cmbto)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdsave)
        Me.Controls.Add(Me.txtsavefile)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdbrowse)
        Me.Controls.Add(Me.txtfile)
        Me.Controls.Add(Me.cmdstart)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmFilter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filter Block Numbers - Multi Column"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdbrowse As System.Windows.Forms.Button
    Friend WithEvents txtfile As System.Windows.Forms.TextBox
    Friend WithEvents cmdstart As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdsave As System.Windows.Forms.Button
    Friend WithEvents txtsavefile As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Private WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents cmbto As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
