<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMobileSeries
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMobileSeries))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbarea = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtseries = New System.Windows.Forms.TextBox()
        Me.cmdcancel = New System.Windows.Forms.Button()
        Me.cmdadd = New System.Windows.Forms.Button()
        Me.cmddelete = New System.Windows.Forms.Button()
        Me.cmdsave = New System.Windows.Forms.Button()
        Me.dgarea = New System.Windows.Forms.DataGrid()
        Me.lblcount = New System.Windows.Forms.Label()
        Me.cmdclose = New System.Windows.Forms.Button()
        Me.cmddeletearea = New System.Windows.Forms.Button()
        CType(Me.dgarea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Telecom Service Area :"
        '
        'cmbarea
        '
        Me.cmbarea.FormattingEnabled = True
        Me.cmbarea.Items.AddRange(New Object() {"AP - Andhra Pradesh Telecom Circle", "AS - Assam Telecom Circle", "BR - Bihar & Jharkhand Telecom Circle", "CH - Chennai Metro Telecom Circle", "DL - Delhi Metro Telecom Circle", "GJ - Gujarat Telecom Circle", "HP - Himachal Pradesh Telecom Circle", "HR - Haryana Telecom Circle", "JK - Jammu & Kashmir Telecom Circle", "KL - Kerala Telecom Circle", "KA - Karnataka Telecom Circle", "KO - Kolkata Metro Telecom Circle", "MH - Maharashtra Telecom Circle", "MP - Madhya Pradesh & Chhattisgarh Telecom Circle", "MU - Mumbai Metro Telecom Circle", "NE - North East India Telecom Circle", "OR - Orissa Telecom Circle", "PB - Punjab Telecom Circle", "RJ - Rajasthan Telecom Circle", "TN - Tamil Nadu Telecom Circle", "UE - Uttar Pradesh (East) Telecom Circle", "UW - Uttar Pradesh (West) & Uttarakhand Telecom Circle", "WB - West Bengal Telecom Circle", "ZZ - Customer Care (All Over India)", "Custom0", "Custom1", "Custom2", "Custom3", "Custom4", "Custom5", "Custom6", "Custom7", "Custom8", "Custom9"})
        Me.cmbarea.Location = New System.Drawing.Point(162, 9)
        Me.cmbarea.Name = "cmbarea"
        Me.cmbarea.Size = New System.Drawing.Size(522, 22)
        Me.cmbarea.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(100, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 14)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Series :"
        '
        'txtseries
        '
        Me.txtseries.Location = New System.Drawing.Point(162, 37)
        Me.txtseries.Multiline = True
        Me.txtseries.Name = "txtseries"
        Me.txtseries.Size = New System.Drawing.Size(522, 83)
        Me.txtseries.TabIndex = 1
        '
        'cmdcancel
        '
        Me.cmdcancel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdcancel.Location = New System.Drawing.Point(278, 128)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(76, 24)
        Me.cmdcancel.TabIndex = 6
        Me.cmdcancel.Text = "Cancel"
        '
        'cmdadd
        '
        Me.cmdadd.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdadd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdadd.Location = New System.Drawing.Point(23, 129)
        Me.cmdadd.Name = "cmdadd"
        Me.cmdadd.Size = New System.Drawing.Size(76, 24)
        Me.cmdadd.TabIndex = 2
        Me.cmdadd.Text = "Add"
        '
        'cmddelete
        '
        Me.cmddelete.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddelete.Location = New System.Drawing.Point(193, 130)
        Me.cmddelete.Name = "cmddelete"
        Me.cmddelete.Size = New System.Drawing.Size(76, 24)
        Me.cmddelete.TabIndex = 5
        Me.cmddelete.Text = "Delete"
        '
        'cmdsave
        '
        Me.cmdsave.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdsave.Location = New System.Drawing.Point(108, 130)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(76, 24)
        Me.cmdsave.TabIndex = 3
        Me.cmdsave.Text = "Save"
        '
        'dgarea
        '
        Me.dgarea.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.dgarea.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgarea.DataMember = ""
        Me.dgarea.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgarea.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgarea.Location = New System.Drawing.Point(23, 156)
        Me.dgarea.Name = "dgarea"
        Me.dgarea.PreferredColumnWidth = 350
        Me.dgarea.ReadOnly = True
        Me.dgarea.RowHeaderWidth = 20
        Me.dgarea.Size = New System.Drawing.Size(649, 318)
        Me.dgarea.TabIndex = 7
        '
        'lblcount
        '
        Me.lblcount.AutoSize = True
        Me.lblcount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblcount.Location = New System.Drawing.Point(547, 139)
        Me.lblcount.Name = "lblcount"
        Me.lblcount.Size = New System.Drawing.Size(25, 14)
        Me.lblcount.TabIndex = 94
        Me.lblcount.Text = "<>"
        '
        'cmdclose
        '
        Me.cmdclose.Location = New System.Drawing.Point(299, 477)
        Me.cmdclose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(96, 25)
        Me.cmdclose.TabIndex = 8
        Me.cmdclose.Text = "Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'cmddeletearea
        '
        Me.cmddeletearea.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddeletearea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddeletearea.Location = New System.Drawing.Point(411, 129)
        Me.cmddeletearea.Name = "cmddeletearea"
        Me.cmddeletearea.Size = New System.Drawing.Size(117, 24)
        Me.cmddeletearea.TabIndex = 95
        Me.cmddeletearea.Text = "Delete Area"
        '
        'frmMobileSeries
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(697, 506)
        Me.Controls.Add(Me.cmddeletearea)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.dgarea)
        Me.Controls.Add(Me.lblcount)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.cmdadd)
        Me.Controls.Add(Me.cmddelete)
        Me.Controls.Add(Me.cmdsave)
        Me.Controls.Add(Me.txtseries)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbarea)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmMobileSeries"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mobile Series"
        CType(Me.dgarea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbarea As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtseries As System.Windows.Forms.TextBox
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents cmdadd As System.Windows.Forms.Button
    Friend WithEvents cmddelete As System.Windows.Forms.Button
    Friend WithEvents cmdsave As System.Windows.Forms.Button
    Friend WithEvents dgarea As System.Windows.Forms.DataGrid
    Friend WithEvents lblcount As System.Windows.Forms.Label
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents cmddeletearea As System.Windows.Forms.Button
End Class
