<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFilterFiles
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFilterFiles))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbbatch = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtsource = New System.Windows.Forms.TextBox()
        Me.cmdsbrowse = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtdelivery = New System.Windows.Forms.TextBox()
        Me.cmddbrowse = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtblocked = New System.Windows.Forms.TextBox()
        Me.cmdbbrowse = New System.Windows.Forms.Button()
        Me.cmdstart = New System.Windows.Forms.Button()
        Me.cmdstop = New System.Windows.Forms.Button()
        Me.cmdclose = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 14)
        Me.Label1.Text = "Batch No :"
        '
        'cmbbatch
        '
        Me.cmbbatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbbatch.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.cmbbatch.Location = New System.Drawing.Point(138, 23)
        Me.cmbbatch.Name = "cmbbatch"
        Me.cmbbatch.Size = New System.Drawing.Size(60, 22)
        Me.cmbbatch.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 14)
        Me.Label2.Text = "Source Folder :"
        '
        'txtsource
        '
        Me.txtsource.Location = New System.Drawing.Point(138, 62)
        Me.txtsource.Name = "txtsource"
        Me.txtsource.Size = New System.Drawing.Size(553, 22)
        Me.txtsource.TabIndex = 1
        '
        'cmdsbrowse
        '
        Me.cmdsbrowse.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsbrowse.Location = New System.Drawing.Point(696, 56)
        Me.cmdsbrowse.Name = "cmdsbrowse"
        Me.cmdsbrowse.Size = New System.Drawing.Size(45, 32)
        Me.cmdsbrowse.TabIndex = 2
        Me.cmdsbrowse.Text = "..."
        Me.cmdsbrowse.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(118, 14)
        Me.Label3.Text = "Delivery Folder :"
        '
        'txtdelivery
        '
        Me.txtdelivery.Location = New System.Drawing.Point(138, 100)
        Me.txtdelivery.Name = "txtdelivery"
        Me.txtdelivery.Size = New System.Drawing.Size(553, 22)
        Me.txtdelivery.TabIndex = 3
        '
        'cmddbrowse
        '
        Me.cmddbrowse.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddbrowse.Location = New System.Drawing.Point(696, 94)
        Me.cmddbrowse.Name = "cmddbrowse"
        Me.cmddbrowse.Size = New System.Drawing.Size(45, 32)
        Me.cmddbrowse.TabIndex = 4
        Me.cmddbrowse.Text = "..."
        Me.cmddbrowse.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 14)
        Me.Label4.Text = "Blocked Folder :"
        '
        'txtblocked
        '
        Me.txtblocked.Location = New System.Drawing.Point(138, 138)
        Me.txtblocked.Name = "txtblocked"
        Me.txtblocked.Size = New System.Drawing.Size(553, 22)
        Me.txtblocked.TabIndex = 5
        '
        'cmdbbrowse
        '
        Me.cmdbbrowse.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdbbrowse.Location = New System.Drawing.Point(696, 132)
        Me.cmdbbrowse.Name = "cmdbbrowse"
        Me.cmdbbrowse.Size = New System.Drawing.Size(45, 32)
        Me.cmdbbrowse.TabIndex = 6
        Me.cmdbbrowse.Text = "..."
        Me.cmdbbrowse.UseVisualStyleBackColor = True
        '
        'cmdstart
        '
        Me.cmdstart.Location = New System.Drawing.Point(200, 190)
        Me.cmdstart.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdstart.Name = "cmdstart"
        Me.cmdstart.Size = New System.Drawing.Size(100, 27)
        Me.cmdstart.TabIndex = 7
        Me.cmdstart.Text = "Start"
        Me.cmdstart.UseVisualStyleBackColor = True
        '
        'cmdstop
        '
        Me.cmdstop.Location = New System.Drawing.Point(330, 190)
        Me.cmdstop.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdstop.Name = "cmdstop"
        Me.cmdstop.Size = New System.Drawing.Size(100, 27)
        Me.cmdstop.TabIndex = 8
        Me.cmdstop.Text = "Stop"
        Me.cmdstop.UseVisualStyleBackColor = True
        '
        'cmdclose
        '
        Me.cmdclose.Location = New System.Drawing.Point(460, 190)
        Me.cmdclose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(100, 27)
        Me.cmdclose.TabIndex = 9
        Me.cmdclose.Text = "Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'frmFilterFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(760, 235)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.cmdstop)
        Me.Controls.Add(Me.cmdstart)
        Me.Controls.Add(Me.cmdbbrowse)
        Me.Controls.Add(Me.txtblocked)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmddbrowse)
        Me.Controls.Add(Me.txtdelivery)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdsbrowse)
        Me.Controls.Add(Me.txtsource)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbbatch)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmFilterFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filter Folder"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbbatch As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtsource As System.Windows.Forms.TextBox
    Friend WithEvents cmdsbrowse As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtdelivery As System.Windows.Forms.TextBox
    Friend WithEvents cmddbrowse As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtblocked As System.Windows.Forms.TextBox
    Friend WithEvents cmdbbrowse As System.Windows.Forms.Button
    Friend WithEvents cmdstart As System.Windows.Forms.Button
    Friend WithEvents cmdstop As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
