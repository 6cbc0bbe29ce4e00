<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearch))
        Me.cmdclose = New System.Windows.Forms.Button
        Me.lblcount = New System.Windows.Forms.Label
        Me.dgclient = New System.Windows.Forms.DataGrid
        Me.cmdsearch = New System.Windows.Forms.Button
        Me.cmdclear = New System.Windows.Forms.Button
        Me.cmbservicecode = New System.Windows.Forms.ComboBox
        Me.label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbphone = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdexport = New System.Windows.Forms.Button
        Me.chkListbox = New System.Windows.Forms.CheckedListBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.lblcounttotal = New System.Windows.Forms.Label
        CType(Me.dgclient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdclose
        '
        Me.cmdclose.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdclose.Location = New System.Drawing.Point(783, 488)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(70, 24)
        Me.cmdclose.TabIndex = 9
        Me.cmdclose.Text = "Close"
        '
        'lblcount
        '
        Me.lblcount.AutoSize = True
        Me.lblcount.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblcount.Location = New System.Drawing.Point(864, 109)
        Me.lblcount.Name = "lblcount"
        Me.lblcount.Size = New System.Drawing.Size(25, 14)
        Me.lblcount.TabIndex = 95
        Me.lblcount.Text = "<>"
        '
        'dgclient
        '
        Me.dgclient.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.dgclient.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgclient.DataMember = ""
        Me.dgclient.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgclient.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgclient.Location = New System.Drawing.Point(5, 128)
        Me.dgclient.Name = "dgclient"
        Me.dgclient.PreferredColumnWidth = 85
        Me.dgclient.ReadOnly = True
        Me.dgclient.RowHeaderWidth = 20
        Me.dgclient.Size = New System.Drawing.Size(963, 354)
        Me.dgclient.TabIndex = 7
        '
        'cmdsearch
        '
        Me.cmdsearch.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdsearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdsearch.Location = New System.Drawing.Point(128, 97)
        Me.cmdsearch.Name = "cmdsearch"
        Me.cmdsearch.Size = New System.Drawing.Size(69, 25)
        Me.cmdsearch.TabIndex = 5
        Me.cmdsearch.Text = "Search"
        '
        'cmdclear
        '
        Me.cmdclear.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdclear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdclear.Location = New System.Drawing.Point(397, 97)
        Me.cmdclear.Name = "cmdclear"
        Me.cmdclear.Size = New System.Drawing.Size(69, 25)
        Me.cmdclear.TabIndex = 6
        Me.cmdclear.Text = "Clear"
        '
        'cmbservicecode
        '
        Me.cmbservicecode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbservicecode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbservicecode.FormattingEnabled = True
        Me.cmbservicecode.Items.AddRange(New Object() {"Select", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.cmbservicecode.Location = New System.Drawing.Point(206, 11)
        Me.cmbservicecode.Name = "cmbservicecode"
        Me.cmbservicecode.Size = New System.Drawing.Size(130, 23)
        Me.cmbservicecode.TabIndex = 0
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label3.Location = New System.Drawing.Point(69, 15)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(131, 14)
        Me.label3.TabIndex = 97
        Me.label3.Text = "Service Area Code :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(443, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 14)
        Me.Label1.TabIndex = 99
        Me.Label1.Text = "Category :"
        '
        'cmbphone
        '
        Me.cmbphone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbphone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbphone.FormattingEnabled = True
        Me.cmbphone.Items.AddRange(New Object() {"Select", "1", "2", "3"})
        Me.cmbphone.Location = New System.Drawing.Point(206, 40)
        Me.cmbphone.Name = "cmbphone"
        Me.cmbphone.Size = New System.Drawing.Size(130, 23)
        Me.cmbphone.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(114, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 14)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "PhoneType :"
        '
        'cmdexport
        '
        Me.cmdexport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdexport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdexport.Location = New System.Drawing.Point(138, 489)
        Me.cmdexport.Name = "cmdexport"
        Me.cmdexport.Size = New System.Drawing.Size(120, 24)
        Me.cmdexport.TabIndex = 8
        Me.cmdexport.Text = "Export "
        '
        'chkListbox
        '
        Me.chkListbox.CheckOnClick = True
        Me.chkListbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkListbox.FormattingEnabled = True
        Me.chkListbox.Items.AddRange(New Object() {"Banking/Insurance/Financial products/credit cards", "Real Estate", "Education", "Health", "Consumer goods and automobiles", "Communication/Broadcasting/Entertainment/IT", "Tourism and Leisure"})
        Me.chkListbox.Location = New System.Drawing.Point(523, 6)
        Me.chkListbox.Name = "chkListbox"
        Me.chkListbox.Size = New System.Drawing.Size(330, 116)
        Me.chkListbox.TabIndex = 3
        '
        'lblcounttotal
        '
        Me.lblcounttotal.AutoSize = True
        Me.lblcounttotal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcounttotal.ForeColor = System.Drawing.Color.Brown
        Me.lblcounttotal.Location = New System.Drawing.Point(417, 494)
        Me.lblcounttotal.Name = "lblcounttotal"
        Me.lblcounttotal.Size = New System.Drawing.Size(0, 14)
        Me.lblcounttotal.TabIndex = 104
        '
        'frmSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(973, 517)
        Me.Controls.Add(Me.lblcounttotal)
        Me.Controls.Add(Me.chkListbox)
        Me.Controls.Add(Me.cmdexport)
        Me.Controls.Add(Me.cmbphone)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbservicecode)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.lblcount)
        Me.Controls.Add(Me.dgclient)
        Me.Controls.Add(Me.cmdsearch)
        Me.Controls.Add(Me.cmdclear)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search -- Block Numbers With Category"
        CType(Me.dgclient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents lblcount As System.Windows.Forms.Label
    Friend WithEvents dgclient As System.Windows.Forms.DataGrid
    Friend WithEvents cmdsearch As System.Windows.Forms.Button
    Friend WithEvents cmdclear As System.Windows.Forms.Button
    Private WithEvents cmbservicecode As System.Windows.Forms.ComboBox
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents cmbphone As System.Windows.Forms.ComboBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdexport As System.Windows.Forms.Button
    Friend WithEvents chkListbox As System.Windows.Forms.CheckedListBox
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents lblcounttotal As Label
End Class
