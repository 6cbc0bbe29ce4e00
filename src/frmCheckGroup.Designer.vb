<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckGroup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheckGroup))
        Me.cmbgroup = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdclose = New System.Windows.Forms.Button
        Me.cmdcount = New System.Windows.Forms.Button
        Me.cmdexport = New System.Windows.Forms.Button
        Me.cmdverify = New System.Windows.Forms.Button
        Me.cmddelete = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.cmddeletendnc = New System.Windows.Forms.Button
        Me.cmdexportndnc = New System.Windows.Forms.Button
        Me.cmdexportnonndnc = New System.Windows.Forms.Button
        Me.cmdexportvoice = New System.Windows.Forms.Button
        Me.cmdexportpart = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtfrom = New System.Windows.Forms.TextBox
        Me.txtto = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdreset = New System.Windows.Forms.Button
        Me.cmdcancel = New System.Windows.Forms.Button
        Me.cmdexport1 = New System.Windows.Forms.Button
        Me.cmdexportpartdel = New System.Windows.Forms.Button
        Me.cmdused = New System.Windows.Forms.Button
        Me.cmduseddelete = New System.Windows.Forms.Button
        Me.cmdexportndnccat = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.rdoexportdelete = New System.Windows.Forms.RadioButton
        Me.rdoexport = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdnonblocknowithcat = New System.Windows.Forms.Button
        Me.cmdblocknonotcat = New System.Windows.Forms.Button
        Me.cmdnonregister = New System.Windows.Forms.Button
        Me.cmdregister = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbgroup
        '
        Me.cmbgroup.FormattingEnabled = True
        Me.cmbgroup.Location = New System.Drawing.Point(166, 12)
        Me.cmbgroup.Name = "cmbgroup"
        Me.cmbgroup.Size = New System.Drawing.Size(128, 22)
        Me.cmbgroup.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(69, 15)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 14)
        Me.Label4.TabIndex = 107
        Me.Label4.Text = "GroupName :"
        '
        'cmdclose
        '
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdclose.Location = New System.Drawing.Point(221, 189)
        Me.cmdclose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(61, 24)
        Me.cmdclose.TabIndex = 17
        Me.cmdclose.Text = "Close"
        '
        'cmdcount
        '
        Me.cmdcount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdcount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdcount.Location = New System.Drawing.Point(4, 40)
        Me.cmdcount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdcount.Name = "cmdcount"
        Me.cmdcount.Size = New System.Drawing.Size(77, 24)
        Me.cmdcount.TabIndex = 1
        Me.cmdcount.Text = "Count All"
        '
        'cmdexport
        '
        Me.cmdexport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdexport.Location = New System.Drawing.Point(2, 40)
        Me.cmdexport.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdexport.Name = "cmdexport"
        Me.cmdexport.Size = New System.Drawing.Size(77, 23)
        Me.cmdexport.TabIndex = 9
        Me.cmdexport.Text = "All"
        '
        'cmdverify
        '
        Me.cmdverify.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdverify.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdverify.Location = New System.Drawing.Point(84, 40)
        Me.cmdverify.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdverify.Name = "cmdverify"
        Me.cmdverify.Size = New System.Drawing.Size(109, 24)
        Me.cmdverify.TabIndex = 2
        Me.cmdverify.Text = "Verify BlockNo"
        '
        'cmddelete
        '
        Me.cmddelete.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddelete.Location = New System.Drawing.Point(159, 432)
        Me.cmddelete.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmddelete.Name = "cmddelete"
        Me.cmddelete.Size = New System.Drawing.Size(77, 24)
        Me.cmddelete.TabIndex = 6
        Me.cmddelete.Text = "Delete All"
        Me.cmddelete.Visible = False
        '
        'cmddeletendnc
        '
        Me.cmddeletendnc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmddeletendnc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmddeletendnc.Location = New System.Drawing.Point(42, 432)
        Me.cmddeletendnc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmddeletendnc.Name = "cmddeletendnc"
        Me.cmddeletendnc.Size = New System.Drawing.Size(109, 24)
        Me.cmddeletendnc.TabIndex = 5
        Me.cmddeletendnc.Text = "Delete BlockNo"
        Me.cmddeletendnc.Visible = False
        '
        'cmdexportndnc
        '
        Me.cmdexportndnc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexportndnc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdexportndnc.Location = New System.Drawing.Point(82, 40)
        Me.cmdexportndnc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdexportndnc.Name = "cmdexportndnc"
        Me.cmdexportndnc.Size = New System.Drawing.Size(90, 23)
        Me.cmdexportndnc.TabIndex = 10
        Me.cmdexportndnc.Text = "BlockNo"
        '
        'cmdexportnonndnc
        '
        Me.cmdexportnonndnc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexportnonndnc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdexportnonndnc.Location = New System.Drawing.Point(121, 66)
        Me.cmdexportnonndnc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdexportnonndnc.Name = "cmdexportnonndnc"
        Me.cmdexportnonndnc.Size = New System.Drawing.Size(104, 23)
        Me.cmdexportnonndnc.TabIndex = 14
        Me.cmdexportnonndnc.Text = "Non-BlockNo"
        '
        'cmdexportvoice
        '
        Me.cmdexportvoice.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexportvoice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdexportvoice.Location = New System.Drawing.Point(306, 40)
        Me.cmdexportvoice.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdexportvoice.Name = "cmdexportvoice"
        Me.cmdexportvoice.Size = New System.Drawing.Size(188, 23)
        Me.cmdexportvoice.TabIndex = 12
        Me.cmdexportvoice.Text = "Allowed Voice Call"
        '
        'cmdexportpart
        '
        Me.cmdexportpart.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexportpart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdexportpart.Location = New System.Drawing.Point(2, 66)
        Me.cmdexportpart.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdexportpart.Name = "cmdexportpart"
        Me.cmdexportpart.Size = New System.Drawing.Size(97, 23)
        Me.cmdexportpart.TabIndex = 13
        Me.cmdexportpart.Text = "Partial Rows"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdreset)
        Me.Panel1.Controls.Add(Me.cmdcancel)
        Me.Panel1.Controls.Add(Me.cmdexport1)
        Me.Panel1.Location = New System.Drawing.Point(3, 230)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(497, 140)
        Me.Panel1.TabIndex = 18
        Me.Panel1.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtfrom)
        Me.Panel2.Controls.Add(Me.txtto)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(48, 34)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(384, 30)
        Me.Panel2.TabIndex = 19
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Row   From :"
        '
        'cmdreset
        '
        Me.cmdreset.Location = New System.Drawing.Point(224, 70)
        Me.cmdreset.Name = "cmdreset"
        Me.cmdreset.Size = New System.Drawing.Size(75, 23)
        Me.cmdreset.TabIndex = 23
        Me.cmdreset.Text = "Reset"
        Me.cmdreset.UseVisualStyleBackColor = True
        '
        'cmdcancel
        '
        Me.cmdcancel.Location = New System.Drawing.Point(357, 70)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdcancel.TabIndex = 24
        Me.cmdcancel.Text = "Cancel"
        Me.cmdcancel.UseVisualStyleBackColor = True
        '
        'cmdexport1
        '
        Me.cmdexport1.Location = New System.Drawing.Point(48, 70)
        Me.cmdexport1.Name = "cmdexport1"
        Me.cmdexport1.Size = New System.Drawing.Size(139, 23)
        Me.cmdexport1.TabIndex = 22
        Me.cmdexport1.Text = "Export"
        Me.cmdexport1.UseVisualStyleBackColor = True
        '
        'cmdexportpartdel
        '
        Me.cmdexportpartdel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexportpartdel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdexportpartdel.Location = New System.Drawing.Point(244, 432)
        Me.cmdexportpartdel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdexportpartdel.Name = "cmdexportpartdel"
        Me.cmdexportpartdel.Size = New System.Drawing.Size(289, 24)
        Me.cmdexportpartdel.TabIndex = 12
        Me.cmdexportpartdel.Text = "Export Partial Rows and Delete"
        Me.cmdexportpartdel.Visible = False
        '
        'cmdused
        '
        Me.cmdused.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdused.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdused.Location = New System.Drawing.Point(196, 40)
        Me.cmdused.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdused.Name = "cmdused"
        Me.cmdused.Size = New System.Drawing.Size(109, 24)
        Me.cmdused.TabIndex = 3
        Me.cmdused.Text = "Verify Used"
        '
        'cmduseddelete
        '
        Me.cmduseddelete.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmduseddelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmduseddelete.Location = New System.Drawing.Point(308, 40)
        Me.cmduseddelete.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmduseddelete.Name = "cmduseddelete"
        Me.cmduseddelete.Size = New System.Drawing.Size(188, 24)
        Me.cmduseddelete.TabIndex = 4
        Me.cmduseddelete.Text = "Verify Used and Delete"
        '
        'cmdexportndnccat
        '
        Me.cmdexportndnccat.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexportndnccat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdexportndnccat.Location = New System.Drawing.Point(175, 40)
        Me.cmdexportndnccat.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdexportndnccat.Name = "cmdexportndnccat"
        Me.cmdexportndnccat.Size = New System.Drawing.Size(128, 23)
        Me.cmdexportndnccat.TabIndex = 11
        Me.cmdexportndnccat.Text = "BlockNo with Cat"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.rdoexportdelete)
        Me.Panel3.Controls.Add(Me.rdoexport)
        Me.Panel3.Location = New System.Drawing.Point(3, 9)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(488, 21)
        Me.Panel3.TabIndex = 6
        '
        'rdoexportdelete
        '
        Me.rdoexportdelete.AutoSize = True
        Me.rdoexportdelete.Location = New System.Drawing.Point(224, 2)
        Me.rdoexportdelete.Name = "rdoexportdelete"
        Me.rdoexportdelete.Size = New System.Drawing.Size(139, 18)
        Me.rdoexportdelete.TabIndex = 8
        Me.rdoexportdelete.Text = "Export and Delete"
        Me.rdoexportdelete.UseVisualStyleBackColor = True
        '
        'rdoexport
        '
        Me.rdoexport.AutoSize = True
        Me.rdoexport.Checked = True
        Me.rdoexport.Location = New System.Drawing.Point(3, 2)
        Me.rdoexport.Name = "rdoexport"
        Me.rdoexport.Size = New System.Drawing.Size(66, 18)
        Me.rdoexport.TabIndex = 7
        Me.rdoexport.TabStop = True
        Me.rdoexport.Text = "Export"
        Me.rdoexport.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdnonblocknowithcat)
        Me.GroupBox1.Controls.Add(Me.cmdblocknonotcat)
        Me.GroupBox1.Controls.Add(Me.cmdnonregister)
        Me.GroupBox1.Controls.Add(Me.cmdregister)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.cmdexportvoice)
        Me.GroupBox1.Controls.Add(Me.cmdexportndnccat)
        Me.GroupBox1.Controls.Add(Me.cmdexportpart)
        Me.GroupBox1.Controls.Add(Me.cmdexport)
        Me.GroupBox1.Controls.Add(Me.cmdexportndnc)
        Me.GroupBox1.Controls.Add(Me.cmdexportnonndnc)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 66)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(498, 120)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'cmdnonblocknowithcat
        '
        Me.cmdnonblocknowithcat.Location = New System.Drawing.Point(244, 92)
        Me.cmdnonblocknowithcat.Name = "cmdnonblocknowithcat"
        Me.cmdnonblocknowithcat.Size = New System.Drawing.Size(249, 23)
        Me.cmdnonblocknowithcat.TabIndex = 18
        Me.cmdnonblocknowithcat.Text = "Non - BlockNo with BlockNo with Cat"
        Me.cmdnonblocknowithcat.UseVisualStyleBackColor = False
        '
        'cmdblocknonotcat
        '
        Me.cmdblocknonotcat.Location = New System.Drawing.Point(244, 66)
        Me.cmdblocknonotcat.Name = "cmdblocknonotcat"
        Me.cmdblocknonotcat.Size = New System.Drawing.Size(249, 23)
        Me.cmdblocknonotcat.TabIndex = 17
        Me.cmdblocknonotcat.Text = "BlockNo but not in BlockNo with Cat"
        Me.cmdblocknonotcat.UseVisualStyleBackColor = False
        '
        'cmdnonregister
        '
        Me.cmdnonregister.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdnonregister.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdnonregister.Location = New System.Drawing.Point(111, 92)
        Me.cmdnonregister.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdnonregister.Name = "cmdnonregister"
        Me.cmdnonregister.Size = New System.Drawing.Size(126, 23)
        Me.cmdnonregister.TabIndex = 16
        Me.cmdnonregister.Text = "Non Registered"
        '
        'cmdregister
        '
        Me.cmdregister.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdregister.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdregister.Location = New System.Drawing.Point(2, 92)
        Me.cmdregister.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdregister.Name = "cmdregister"
        Me.cmdregister.Size = New System.Drawing.Size(101, 23)
        Me.cmdregister.TabIndex = 15
        Me.cmdregister.Text = "Registered"
        '
        'frmCheckGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(505, 382)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdexportpartdel)
        Me.Controls.Add(Me.cmddeletendnc)
        Me.Controls.Add(Me.cmddelete)
        Me.Controls.Add(Me.cmdverify)
        Me.Controls.Add(Me.cmdcount)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.cmbgroup)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmduseddelete)
        Me.Controls.Add(Me.cmdused)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmCheckGroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contacts Information"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbgroup As System.Windows.Forms.ComboBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents cmdcount As System.Windows.Forms.Button
    Friend WithEvents cmdexport As System.Windows.Forms.Button
    Friend WithEvents cmdverify As System.Windows.Forms.Button
    Friend WithEvents cmddelete As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmddeletendnc As System.Windows.Forms.Button
    Friend WithEvents cmdexportndnc As System.Windows.Forms.Button
    Friend WithEvents cmdexportnonndnc As System.Windows.Forms.Button
    Friend WithEvents cmdexportvoice As System.Windows.Forms.Button
    Friend WithEvents cmdexportpart As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtfrom As System.Windows.Forms.TextBox
    Friend WithEvents txtto As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdreset As System.Windows.Forms.Button
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents cmdexport1 As System.Windows.Forms.Button
    Friend WithEvents cmdexportpartdel As System.Windows.Forms.Button
    Friend WithEvents cmdused As System.Windows.Forms.Button
    Friend WithEvents cmduseddelete As System.Windows.Forms.Button
    Friend WithEvents cmdexportndnccat As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents rdoexportdelete As System.Windows.Forms.RadioButton
    Friend WithEvents rdoexport As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdnonregister As System.Windows.Forms.Button
    Friend WithEvents cmdregister As System.Windows.Forms.Button
    Friend WithEvents cmdblocknonotcat As System.Windows.Forms.Button
    Friend WithEvents cmdnonblocknowithcat As System.Windows.Forms.Button
End Class
