Partial Class frmContactSearch1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContactSearch1))
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.rdopartial = New System.Windows.Forms.RadioButton
        Me.rdofull = New System.Windows.Forms.RadioButton
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.txtfrom = New System.Windows.Forms.TextBox
        Me.txtto = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdok = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmbtogroup = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkunchkall = New System.Windows.Forms.Button
        Me.cmdchkall = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.rdononblocknowithcat = New System.Windows.Forms.RadioButton
        Me.rdoblocknonotcat = New System.Windows.Forms.RadioButton
        Me.rdononregister = New System.Windows.Forms.RadioButton
        Me.rdoregister = New System.Windows.Forms.RadioButton
        Me.rdoall = New System.Windows.Forms.RadioButton
        Me.rdononndnc = New System.Windows.Forms.RadioButton
        Me.rdondnccat = New System.Windows.Forms.RadioButton
        Me.rdoallowed = New System.Windows.Forms.RadioButton
        Me.rdondnc = New System.Windows.Forms.RadioButton
        Me.cmdcopy = New System.Windows.Forms.Button
        Me.cmdexportdelete = New System.Windows.Forms.Button
        Me.cmdclose = New System.Windows.Forms.Button
        Me.cmbarea = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbgroup = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdexport = New System.Windows.Forms.Button
        Me.chklstseries = New System.Windows.Forms.CheckedListBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.rdopartial)
        Me.Panel3.Controls.Add(Me.rdofull)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.cmdok)
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Location = New System.Drawing.Point(163, 313)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(519, 186)
        Me.Panel3.TabIndex = 130
        Me.Panel3.Visible = False
        '
        'rdopartial
        '
        Me.rdopartial.AutoSize = True
        Me.rdopartial.Location = New System.Drawing.Point(311, 25)
        Me.rdopartial.Name = "rdopartial"
        Me.rdopartial.Size = New System.Drawing.Size(65, 18)
        Me.rdopartial.TabIndex = 26
        Me.rdopartial.Text = "Partial"
        Me.rdopartial.UseVisualStyleBackColor = True
        '
        'rdofull
        '
        Me.rdofull.AutoSize = True
        Me.rdofull.Checked = True
        Me.rdofull.Location = New System.Drawing.Point(68, 25)
        Me.rdofull.Name = "rdofull"
        Me.rdofull.Size = New System.Drawing.Size(46, 18)
        Me.rdofull.TabIndex = 25
        Me.rdofull.TabStop = True
        Me.rdofull.Text = "Full"
        Me.rdofull.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txtfrom)
        Me.Panel4.Controls.Add(Me.txtto)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Location = New System.Drawing.Point(68, 49)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(384, 30)
        Me.Panel4.TabIndex = 19
        '
        'txtfrom
        '
        Me.txtfrom.Location = New System.Drawing.Point(106, 4)
        Me.txtfrom.Name = "txtfrom"
        Me.txtfrom.Size = New System.Drawing.Size(100, 22)
        Me.txtfrom.TabIndex = 20
        '
        'txtto
        '
        Me.txtto.Location = New System.Drawing.Point(271, 4)
        Me.txtto.Name = "txtto"
        Me.txtto.Size = New System.Drawing.Size(100, 22)
        Me.txtto.TabIndex = 21
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(234, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 14)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "To :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 14)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Row   From :"
        '
        'cmdok
        '
        Me.cmdok.Location = New System.Drawing.Point(221, 151)
        Me.cmdok.Name = "cmdok"
        Me.cmdok.Size = New System.Drawing.Size(75, 23)
        Me.cmdok.TabIndex = 24
        Me.cmdok.Text = "Ok"
        Me.cmdok.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmbtogroup)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(68, 85)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(384, 31)
        Me.Panel1.TabIndex = 122
        '
        'cmbtogroup
        '
        Me.cmbtogroup.FormattingEnabled = True
        Me.cmbtogroup.Location = New System.Drawing.Point(107, 5)
        Me.cmbtogroup.Name = "cmbtogroup"
        Me.cmbtogroup.Size = New System.Drawing.Size(128, 22)
        Me.cmbtogroup.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(10, 8)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 14)
        Me.Label2.TabIndex = 111
        Me.Label2.Text = "GroupName :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(101, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 14)
        Me.Label3.TabIndex = 129
        Me.Label3.Text = "Series :"
        '
        'chkunchkall
        '
        Me.chkunchkall.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkunchkall.Location = New System.Drawing.Point(535, 60)
        Me.chkunchkall.Name = "chkunchkall"
        Me.chkunchkall.Size = New System.Drawing.Size(87, 21)
        Me.chkunchkall.TabIndex = 128
        Me.chkunchkall.Text = "UnCheck All"
        Me.chkunchkall.UseVisualStyleBackColor = True
        '
        'cmdchkall
        '
        Me.cmdchkall.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdchkall.Location = New System.Drawing.Point(388, 60)
        Me.cmdchkall.Name = "cmdchkall"
        Me.cmdchkall.Size = New System.Drawing.Size(75, 21)
        Me.cmdchkall.TabIndex = 127
        Me.cmdchkall.Text = "Check All"
        Me.cmdchkall.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rdononblocknowithcat)
        Me.Panel2.Controls.Add(Me.rdoblocknonotcat)
        Me.Panel2.Controls.Add(Me.rdononregister)
        Me.Panel2.Controls.Add(Me.rdoregister)
        Me.Panel2.Controls.Add(Me.rdoall)
        Me.Panel2.Controls.Add(Me.rdononndnc)
        Me.Panel2.Controls.Add(Me.rdondnccat)
        Me.Panel2.Controls.Add(Me.rdoallowed)
        Me.Panel2.Controls.Add(Me.rdondnc)
        Me.Panel2.Location = New System.Drawing.Point(163, 190)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(519, 80)
        Me.Panel2.TabIndex = 118
        '
        'rdononblocknowithcat
        '
        Me.rdononblocknowithcat.AutoSize = True
        Me.rdononblocknowithcat.Location = New System.Drawing.Point(144, 54)
        Me.rdononblocknowithcat.Name = "rdononblocknowithcat"
        Me.rdononblocknowithcat.Size = New System.Drawing.Size(253, 18)
        Me.rdononblocknowithcat.TabIndex = 8
        Me.rdononblocknowithcat.Text = "Non - BlockNo with BlockNo with Cat"
        Me.rdononblocknowithcat.UseVisualStyleBackColor = True
        '
        'rdoblocknonotcat
        '
        Me.rdoblocknonotcat.AutoSize = True
        Me.rdoblocknonotcat.Location = New System.Drawing.Point(144, 30)
        Me.rdoblocknonotcat.Name = "rdoblocknonotcat"
        Me.rdoblocknonotcat.Size = New System.Drawing.Size(249, 18)
        Me.rdoblocknonotcat.TabIndex = 7
        Me.rdoblocknonotcat.Text = "BlockNo but not in BlockNo with Cat"
        Me.rdoblocknonotcat.UseVisualStyleBackColor = True
        '
        'rdononregister
        '
        Me.rdononregister.AutoSize = True
        Me.rdononregister.Location = New System.Drawing.Point(5, 54)
        Me.rdononregister.Name = "rdononregister"
        Me.rdononregister.Size = New System.Drawing.Size(122, 18)
        Me.rdononregister.TabIndex = 6
        Me.rdononregister.Text = "Non Registered"
        Me.rdononregister.UseVisualStyleBackColor = True
        '
        'rdoregister
        '
        Me.rdoregister.AutoSize = True
        Me.rdoregister.Location = New System.Drawing.Point(5, 30)
        Me.rdoregister.Name = "rdoregister"
        Me.rdoregister.Size = New System.Drawing.Size(93, 18)
        Me.rdoregister.TabIndex = 5
        Me.rdoregister.Text = "Registered"
        Me.rdoregister.UseVisualStyleBackColor = True
        '
        'rdoall
        '
        Me.rdoall.AutoSize = True
        Me.rdoall.Location = New System.Drawing.Point(470, 6)
        Me.rdoall.Name = "rdoall"
        Me.rdoall.Size = New System.Drawing.Size(39, 18)
        Me.rdoall.TabIndex = 4
        Me.rdoall.Text = "All"
        Me.rdoall.UseVisualStyleBackColor = True
        '
        'rdononndnc
        '
        Me.rdononndnc.AutoSize = True
        Me.rdononndnc.Location = New System.Drawing.Point(355, 6)
        Me.rdononndnc.Name = "rdononndnc"
        Me.rdononndnc.Size = New System.Drawing.Size(112, 18)
        Me.rdononndnc.TabIndex = 3
        Me.rdononndnc.Text = "Non - BlockNo"
        Me.rdononndnc.UseVisualStyleBackColor = True
        '
        'rdondnccat
        '
        Me.rdondnccat.AutoSize = True
        Me.rdondnccat.Location = New System.Drawing.Point(221, 6)
        Me.rdondnccat.Name = "rdondnccat"
        Me.rdondnccat.Size = New System.Drawing.Size(131, 18)
        Me.rdondnccat.TabIndex = 2
        Me.rdondnccat.Text = "BlockNo with Cat"
        Me.rdondnccat.UseVisualStyleBackColor = True
        '
        'rdoallowed
        '
        Me.rdoallowed.AutoSize = True
        Me.rdoallowed.Location = New System.Drawing.Point(80, 6)
        Me.rdoallowed.Name = "rdoallowed"
        Me.rdoallowed.Size = New System.Drawing.Size(138, 18)
        Me.rdoallowed.TabIndex = 1
        Me.rdoallowed.Text = "Allowed Voice Call"
        Me.rdoallowed.UseVisualStyleBackColor = True
        '
        'rdondnc
        '
        Me.rdondnc.AutoSize = True
        Me.rdondnc.Checked = True
        Me.rdondnc.Location = New System.Drawing.Point(3, 6)
        Me.rdondnc.Name = "rdondnc"
        Me.rdondnc.Size = New System.Drawing.Size(74, 18)
        Me.rdondnc.TabIndex = 0
        Me.rdondnc.TabStop = True
        Me.rdondnc.Text = "BlockNo"
        Me.rdondnc.UseVisualStyleBackColor = True
        '
        'cmdcopy
        '
        Me.cmdcopy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdcopy.Location = New System.Drawing.Point(412, 276)
        Me.cmdcopy.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdcopy.Name = "cmdcopy"
        Me.cmdcopy.Size = New System.Drawing.Size(117, 27)
        Me.cmdcopy.TabIndex = 121
        Me.cmdcopy.Text = "Copy To Group"
        '
        'cmdexportdelete
        '
        Me.cmdexportdelete.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexportdelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdexportdelete.Location = New System.Drawing.Point(204, 276)
        Me.cmdexportdelete.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdexportdelete.Name = "cmdexportdelete"
        Me.cmdexportdelete.Size = New System.Drawing.Size(151, 25)
        Me.cmdexportdelete.TabIndex = 120
        Me.cmdexportdelete.Text = "Export and Delete"
        '
        'cmdclose
        '
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdclose.Location = New System.Drawing.Point(586, 276)
        Me.cmdclose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(61, 25)
        Me.cmdclose.TabIndex = 123
        Me.cmdclose.Text = "Close"
        '
        'cmbarea
        '
        Me.cmbarea.FormattingEnabled = True
        Me.cmbarea.Items.AddRange(New Object() {"AP - Andhra Pradesh Telecom Circle", "AS - Assam Telecom Circle", "BR - Bihar & Jharkhand Telecom Circle", "CH - Chennai Metro Telecom Circle", "DL - Delhi Metro Telecom Circle", "GJ - Gujarat Telecom Circle", "HP - Himachal Pradesh Telecom Circle", "HR - Haryana Telecom Circle", "JK - Jammu & Kashmir Telecom Circle", "KL - Kerala Telecom Circle", "KA - Karnataka Telecom Circle", "KO - Kolkata Metro Telecom Circle", "MH - Maharashtra Telecom Circle", "MP - Madhya Pradesh & Chhattisgarh Telecom Circle", "MU - Mumbai Metro Telecom Circle", "NE - North East India Telecom Circle", "OR - Orissa Telecom Circle", "PB - Punjab Telecom Circle", "RJ - Rajasthan Telecom Circle", "TN - Tamil Nadu Telecom Circle", "UE - Uttar Pradesh (East) Telecom Circle", "UW - Uttar Pradesh (West) & Uttarakhand Telecom Circle", "WB - West Bengal Telecom Circle", "ZZ - Customer Care (All Over India)", "Custom"})
        Me.cmbarea.Location = New System.Drawing.Point(163, 36)
        Me.cmbarea.Name = "cmbarea"
        Me.cmbarea.Size = New System.Drawing.Size(522, 22)
        Me.cmbarea.TabIndex = 117
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 14)
        Me.Label1.TabIndex = 125
        Me.Label1.Text = "Telecom Service Area :"
        '
        'cmbgroup
        '
        Me.cmbgroup.FormattingEnabled = True
        Me.cmbgroup.Location = New System.Drawing.Point(163, 8)
        Me.cmbgroup.Name = "cmbgroup"
        Me.cmbgroup.Size = New System.Drawing.Size(128, 22)
        Me.cmbgroup.TabIndex = 116
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(66, 11)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 14)
        Me.Label4.TabIndex = 124
        Me.Label4.Text = "GroupName :"
        '
        'cmdexport
        '
        Me.cmdexport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdexport.Location = New System.Drawing.Point(28, 277)
        Me.cmdexport.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdexport.Name = "cmdexport"
        Me.cmdexport.Size = New System.Drawing.Size(119, 25)
        Me.cmdexport.TabIndex = 119
        Me.cmdexport.Text = "Export "
        '
        'chklstseries
        '
        Me.chklstseries.CheckOnClick = True
        Me.chklstseries.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chklstseries.FormattingEnabled = True
        Me.chklstseries.Location = New System.Drawing.Point(163, 84)
        Me.chklstseries.MultiColumn = True
        Me.chklstseries.Name = "chklstseries"
        Me.chklstseries.Size = New System.Drawing.Size(519, 100)
        Me.chklstseries.TabIndex = 126
        '
        'frmContactSearch1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(806, 511)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkunchkall)
        Me.Controls.Add(Me.cmdchkall)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.cmdcopy)
        Me.Controls.Add(Me.cmdexportdelete)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.cmbarea)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbgroup)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdexport)
        Me.Controls.Add(Me.chklstseries)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmContactSearch1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contacts - Service Area"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtfrom As System.Windows.Forms.TextBox
    Friend WithEvents txtto As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdok As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkunchkall As System.Windows.Forms.Button
    Friend WithEvents cmdchkall As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rdononblocknowithcat As System.Windows.Forms.RadioButton
    Friend WithEvents rdoblocknonotcat As System.Windows.Forms.RadioButton
End Class
