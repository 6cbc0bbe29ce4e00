Partial Class frmContactSearch
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContactSearch))
        Me.cmbgroup = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbarea = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdexportdelete = New System.Windows.Forms.Button()
        Me.cmdexport = New System.Windows.Forms.Button()
        Me.cmdclose = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.cmdcopy = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdreset = New System.Windows.Forms.Button()
        Me.cmdcancel = New System.Windows.Forms.Button()
        Me.cmdstart = New System.Windows.Forms.Button()
        Me.cmbtogroup = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rdopartial = New System.Windows.Forms.RadioButton()
        Me.rdononblocknowithcat = New System.Windows.Forms.RadioButton()
        Me.rdoblocknonotcat = New System.Windows.Forms.RadioButton()
        Me.rdononregister = New System.Windows.Forms.RadioButton()
        Me.rdoregister = New System.Windows.Forms.RadioButton()
        Me.rdoall = New System.Windows.Forms.RadioButton()
        Me.rdononndnc = New System.Windows.Forms.RadioButton()
        Me.rdondnccat = New System.Windows.Forms.RadioButton()
        Me.rdoallowed = New System.Windows.Forms.RadioButton()
        Me.rdondnc = New System.Windows.Forms.RadioButton()
        Me.chklstseries = New System.Windows.Forms.CheckedListBox()
        Me.cmdchkall = New System.Windows.Forms.Button()
        Me.chkunchkall = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtfrom = New System.Windows.Forms.TextBox()
        Me.txtto = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdreset1 = New System.Windows.Forms.Button()
        Me.cmdcancel1 = New System.Windows.Forms.Button()
        Me.cmdexport1 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbgroup
        '
        Me.cmbgroup.FormattingEnabled = True
        Me.cmbgroup.Location = New System.Drawing.Point(161, 12)
        Me.cmbgroup.Name = "cmbgroup"
        Me.cmbgroup.Size = New System.Drawing.Size(128, 22)
        Me.cmbgroup.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(64, 15)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 14)
        Me.Label4.TabIndex = 109
        Me.Label4.Text = "GroupName :"
        '
        'cmbarea
        '
        Me.cmbarea.FormattingEnabled = True
        Me.cmbarea.Items.AddRange(New Object() {"AP - Andhra Pradesh Telecom Circle", "AS - Assam Telecom Circle", "BR - Bihar & Jharkhand Telecom Circle", "CH - Chennai Metro Telecom Circle", "DL - Delhi Metro Telecom Circle", "GJ - Gujarat Telecom Circle", "HP - Himachal Pradesh Telecom Circle", "HR - Haryana Telecom Circle", "JK - Jammu & Kashmir Telecom Circle", "KL - Kerala Telecom Circle", "KA - Karnataka Telecom Circle", "KO - Kolkata Metro Telecom Circle", "MH - Maharashtra Telecom Circle", "MP - Madhya Pradesh & Chhattisgarh Telecom Circle", "MU - Mumbai Metro Telecom Circle", "NE - North East India Telecom Circle", "OR - Orissa Telecom Circle", "PB - Punjab Telecom Circle", "RJ - Rajasthan Telecom Circle", "TN - Tamil Nadu Telecom Circle", "UE - Uttar Pradesh (East) Telecom Circle", "UW - Uttar Pradesh (West) & Uttarakhand Telecom Circle", "WB - West Bengal Telecom Circle", "ZZ - Customer Care (All Over India)", "Custom"})
        Me.cmbarea.Location = New System.Drawing.Point(161, 40)
        Me.cmbarea.Name = "cmbarea"
        Me.cmbarea.Size = New System.Drawing.Size(522, 22)
        Me.cmbarea.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 14)
        Me.Label1.TabIndex = 110
        Me.Label1.Text = "Telecom Service Area :"
        '
        'cmdexportdelete
        '
        Me.cmdexportdelete.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexportdelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdexportdelete.Location = New System.Drawing.Point(202, 280)
        Me.cmdexportdelete.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdexportdelete.Name = "cmdexportdelete"
        Me.cmdexportdelete.Size = New System.Drawing.Size(151, 25)
        Me.cmdexportdelete.TabIndex = 4
        Me.cmdexportdelete.Text = "Export and Delete"
        '
        'cmdexport
        '
        Me.cmdexport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdexport.Location = New System.Drawing.Point(26, 281)
        Me.cmdexport.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdexport.Name = "cmdexport"
        Me.cmdexport.Size = New System.Drawing.Size(119, 25)
        Me.cmdexport.TabIndex = 3
        Me.cmdexport.Text = "Export "
        '
        'cmdclose
        '
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdclose.Location = New System.Drawing.Point(584, 280)
        Me.cmdclose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(61, 25)
        Me.cmdclose.TabIndex = 12
        Me.cmdclose.Text = "Close"
        '
        'cmdcopy
        '
        Me.cmdcopy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdcopy.Location = New System.Drawing.Point(410, 280)
        Me.cmdcopy.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdcopy.Name = "cmdcopy"
        Me.cmdcopy.Size = New System.Drawing.Size(117, 27)
        Me.cmdcopy.TabIndex = 5
        Me.cmdcopy.Text = "Copy To Group"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdreset)
        Me.Panel1.Controls.Add(Me.cmdcancel)
        Me.Panel1.Controls.Add(Me.cmdstart)
        Me.Panel1.Controls.Add(Me.cmbtogroup)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(193, 104)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(427, 69)
        Me.Panel1.TabIndex = 7
        '
        'cmdreset
        '
        Me.cmdreset.Location = New System.Drawing.Point(179, 31)
        Me.cmdreset.Name = "cmdreset"
        Me.cmdreset.Size = New System.Drawing.Size(75, 23)
        Me.cmdreset.TabIndex = 10
        Me.cmdreset.Text = "Reset"
        Me.cmdreset.UseVisualStyleBackColor = False
        '
        'cmdcancel
        '
        Me.cmdcancel.Location = New System.Drawing.Point(301, 31)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdcancel.TabIndex = 11
        Me.cmdcancel.Text = "Cancel"
        Me.cmdcancel.UseVisualStyleBackColor = False
        '
        'cmdstart
        '
        Me.cmdstart.Location = New System.Drawing.Point(55, 31)
        Me.cmdstart.Name = "cmdstart"
        Me.cmdstart.Size = New System.Drawing.Size(75, 23)
        Me.cmdstart.TabIndex = 9
        Me.cmdstart.Text = "Start"
        Me.cmdstart.UseVisualStyleBackColor = False
        '
        'cmbtogroup
        '
        Me.cmbtogroup.FormattingEnabled = True
        Me.cmbtogroup.Location = New System.Drawing.Point(190, 3)
        Me.cmbtogroup.Name = "cmbtogroup"
        Me.cmbtogroup.Size = New System.Drawing.Size(128, 22)
        Me.cmbtogroup.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(93, 6)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 14)
        Me.Label2.TabIndex = 111
        Me.Label2.Text = "GroupName :"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rdopartial)
        Me.Panel2.Controls.Add(Me.rdononblocknowithcat)
        Me.Panel2.Controls.Add(Me.rdoblocknonotcat)
        Me.Panel2.Controls.Add(Me.rdononregister)
        Me.Panel2.Controls.Add(Me.rdoregister)
        Me.Panel2.Controls.Add(Me.rdoall)
        Me.Panel2.Controls.Add(Me.rdononndnc)
        Me.Panel2.Controls.Add(Me.rdondnccat)
        Me.Panel2.Controls.Add(Me.rdoallowed)
        Me.Panel2.Controls.Add(Me.rdondnc)
        Me.Panel2.Location = New System.Drawing.Point(161, 194)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(519, 80)
        Me.Panel2.TabIndex = 2
        '
        'rdopartial
        '
        Me.rdopartial.AutoSize = True
        Me.rdopartial.Location = New System.Drawing.Point(406, 30)
        Me.rdopartial.Name = "rdopartial"
        Me.rdopartial.Size = New System.Drawing.Size(103, 18)
        Me.rdopartial.TabIndex = 9
        Me.rdopartial.Text = "Partial Rows"
        Me.rdopartial.UseVisualStyleBackColor = True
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
        'chklstseries
        '
        Me.chklstseries.CheckOnClick = True
        Me.chklstseries.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chklstseries.FormattingEnabled = True
        Me.chklstseries.Location = New System.Drawing.Point(161, 88)
        Me.chklstseries.MultiColumn = True
        Me.chklstseries.Name = "chklstseries"
        Me.chklstseries.Size = New System.Drawing.Size(519, 100)
        Me.chklstseries.TabIndex = 111
        '
        'cmdchkall
        '
        Me.cmdchkall.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdchkall.Location = New System.Drawing.Point(386, 64)
        Me.cmdchkall.Name = "cmdchkall"
        Me.cmdchkall.Size = New System.Drawing.Size(75, 21)
        Me.cmdchkall.TabIndex = 112
        Me.cmdchkall.Text = "Check All"
        Me.cmdchkall.UseVisualStyleBackColor = True
        '
        'chkunchkall
        '
        Me.chkunchkall.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkunchkall.Location = New System.Drawing.Point(533, 64)
        Me.chkunchkall.Name = "chkunchkall"
        Me.chkunchkall.Size = New System.Drawing.Size(87, 21)
        Me.chkunchkall.TabIndex = 113
        Me.chkunchkall.Text = "UnCheck All"
        Me.chkunchkall.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(99, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 14)
        Me.Label3.TabIndex = 114
        Me.Label3.Text = "Series :"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.cmdreset1)
        Me.Panel3.Controls.Add(Me.cmdcancel1)
        Me.Panel3.Controls.Add(Me.cmdexport1)
        Me.Panel3.Location = New System.Drawing.Point(193, 104)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(427, 69)
        Me.Panel3.TabIndex = 115
        Me.Panel3.Visible = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txtfrom)
        Me.Panel4.Controls.Add(Me.txtto)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Location = New System.Drawing.Point(18, 4)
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
        'cmdreset1
        '
        Me.cmdreset1.Location = New System.Drawing.Point(194, 40)
        Me.cmdreset1.Name = "cmdreset1"
        Me.cmdreset1.Size = New System.Drawing.Size(75, 23)
        Me.cmdreset1.TabIndex = 23
        Me.cmdreset1.Text = "Reset"
        Me.cmdreset1.UseVisualStyleBackColor = True
        '
        'cmdcancel1
        '
        Me.cmdcancel1.Location = New System.Drawing.Point(327, 40)
        Me.cmdcancel1.Name = "cmdcancel1"
        Me.cmdcancel1.Size = New System.Drawing.Size(75, 23)
        Me.cmdcancel1.TabIndex = 24
        Me.cmdcancel1.Text = "Cancel"
        Me.cmdcancel1.UseVisualStyleBackColor = True
        '
        'cmdexport1
        '
        Me.cmdexport1.Location = New System.Drawing.Point(18, 40)
        Me.cmdexport1.Name = "cmdexport1"
        Me.cmdexport1.Size = New System.Drawing.Size(139, 23)
        Me.cmdexport1.TabIndex = 22
        Me.cmdexport1.Text = "Export"
        Me.cmdexport1.UseVisualStyleBackColor = True
        '
        'frmContactSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(692, 311)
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
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.chklstseries)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmContactSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contacts - Service Area"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbgroup As System.Windows.Forms.ComboBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbarea As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdexportdelete As System.Windows.Forms.Button
    Friend WithEvents cmdexport As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button

End Class
