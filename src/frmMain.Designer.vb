<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.mnuNDNCEntry = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuprocess = New System.Windows.Forms.ToolStripMenuItem
        Me.frmIncrFast = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuprocessservice = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilBlockno = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilBlockNoMulti = New System.Windows.Forms.ToolStripMenuItem
        Me.mnublockmob_land = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilVoice = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilBlockNoCat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnublocknoinfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnumobile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnucheck = New System.Windows.Forms.ToolStripMenuItem
        Me.mnusearchBlockno = New System.Windows.Forms.ToolStripMenuItem
        Me.mnumobseries = New System.Windows.Forms.ToolStripMenuItem
        Me.mnugroup = New System.Windows.Forms.ToolStripMenuItem
        Me.grouptool = New System.Windows.Forms.ToolStripMenuItem
        Me.mnucontactinfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuservicecontacts = New System.Windows.Forms.ToolStripMenuItem
        Me.mnusercontactpart = New System.Windows.Forms.ToolStripMenuItem
        Me.mnucount = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuregister = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuunregister = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuaboutus = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuexit = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.Count = New System.Windows.Forms.ToolStripStatusLabel
        Me.Softwarename = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblDate = New System.Windows.Forms.ToolStripStatusLabel
        Me.lbltime = New System.Windows.Forms.ToolStripStatusLabel
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNDNCEntry, Me.mnuFilter, Me.mnumobile, Me.mnugroup, Me.mnucount, Me.mnuregister, Me.mnuunregister, Me.mnuaboutus, Me.mnuexit})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(799, 24)
        Me.MenuStrip.TabIndex = 6
        Me.MenuStrip.Text = "MenuStrip"
        '
        'mnuNDNCEntry
        '
        Me.mnuNDNCEntry.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuprocess, Me.frmIncrFast, Me.mnuprocessservice})
        Me.mnuNDNCEntry.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnuNDNCEntry.Name = "mnuNDNCEntry"
        Me.mnuNDNCEntry.Size = New System.Drawing.Size(56, 20)
        Me.mnuNDNCEntry.Text = "NDNC "
        '
        'mnuprocess
        '
        Me.mnuprocess.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnuprocess.Name = "mnuprocess"
        Me.mnuprocess.Size = New System.Drawing.Size(185, 22)
        Me.mnuprocess.Text = "Process TRAI CSV"
        '
        'frmIncrFast
        '
        Me.frmIncrFast.ForeColor = System.Drawing.Color.BlueViolet
        Me.frmIncrFast.Name = "frmIncrFast"
        Me.frmIncrFast.Size = New System.Drawing.Size(185, 22)
        Me.frmIncrFast.Text = "Incremental - Fast"
        '
        'mnuprocessservice
        '
        Me.mnuprocessservice.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnuprocessservice.Name = "mnuprocessservice"
        Me.mnuprocessservice.Size = New System.Drawing.Size(362, 22)
        Me.mnuprocessservice.Text = "Process TRAI CSV according to Service Area Code"
        '
        'mnuFilter
        '
        Me.mnuFilter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilBlockno, Me.mnuFilBlockNoMulti, Me.mnublockmob_land, Me.mnuFilVoice, Me.mnuFilBlockNoCat, Me.mnublocknoinfo, Me.mnuFilFilter})
        Me.mnuFilter.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnuFilter.Name = "mnuFilter"
        Me.mnuFilter.Size = New System.Drawing.Size(49, 20)
        Me.mnuFilter.Text = "Filter"
        '
        'mnuFilBlockno
        '
        Me.mnuFilBlockno.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnuFilBlockno.Name = "mnuFilBlockno"
        Me.mnuFilBlockno.Size = New System.Drawing.Size(362, 22)
        Me.mnuFilBlockno.Text = "Block Numbers"
        '
        'mnuFilBlockNoMulti
        '
        Me.mnuFilBlockNoMulti.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnuFilBlockNoMulti.Name = "mnuFilBlockNoMulti"
        Me.mnuFilBlockNoMulti.Size = New System.Drawing.Size(362, 22)
        Me.mnuFilBlockNoMulti.Text = "Block Numbers - Multi Column"
        '
        'mnublockmob_land
        '
        Me.mnublockmob_land.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnublockmob_land.Name = "mnublockmob_land"
        Me.mnublockmob_land.Size = New System.Drawing.Size(362, 22)
        Me.mnublockmob_land.Text = "Block Numbers - Multi Column(Mobile,Landline)"
        '
        'mnuFilVoice
        '
        Me.mnuFilVoice.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnuFilVoice.Name = "mnuFilVoice"
        Me.mnuFilVoice.Size = New System.Drawing.Size(362, 22)
        Me.mnuFilVoice.Text = "Allowed Voice Calls"
        Me.mnuFilVoice.Visible = False
        '
        'mnuFilBlockNoCat
        '
        Me.mnuFilBlockNoCat.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnuFilBlockNoCat.Name = "mnuFilBlockNoCat"
        Me.mnuFilBlockNoCat.Size = New System.Drawing.Size(362, 22)
        Me.mnuFilBlockNoCat.Text = "Filter with Category"
        '
        'mnublocknoinfo
        '
        Me.mnublocknoinfo.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnublocknoinfo.Name = "mnublocknoinfo"
        Me.mnublocknoinfo.Size = New System.Drawing.Size(362, 22)
        Me.mnublocknoinfo.Text = "Filter Block Numbers with Series Info"
        '
        'mnuFilFilter
        '
        Me.mnuFilFilter.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnuFilFilter.Name = "mnuFilFilter"
        Me.mnuFilFilter.Size = New System.Drawing.Size(362, 22)
        Me.mnuFilFilter.Text = "Filter Folder"
        '
        'mnumobile
        '
        Me.mnumobile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucheck, Me.mnusearchBlockno, Me.mnumobseries})
        Me.mnumobile.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnumobile.Name = "mnumobile"
        Me.mnumobile.Size = New System.Drawing.Size(75, 20)
        Me.mnumobile.Text = "MobileNo"
        '
        'mnucheck
        '
        Me.mnucheck.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnucheck.Name = "mnucheck"
        Me.mnucheck.Size = New System.Drawing.Size(110, 22)
        Me.mnucheck.Text = "Check"
        '
        'mnusearchBlockno
        '
        Me.mnusearchBlockno.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnusearchBlockno.Name = "mnusearchBlockno"
        Me.mnusearchBlockno.Size = New System.Drawing.Size(300, 22)
        Me.mnusearchBlockno.Text = "Search -- Block Numbers With Category"
        '
        'mnumobseries
        '
        Me.mnumobseries.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnumobseries.Name = "mnumobseries"
        Me.mnumobseries.Size = New System.Drawing.Size(300, 22)
        Me.mnumobseries.Text = "Mobile Series"
        '
        'mnugroup
        '
        Me.mnugroup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.grouptool, Me.mnucontactinfo, Me.mnuservicecontacts, Me.mnusercontactpart})
        Me.mnugroup.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnugroup.Name = "mnugroup"
        Me.mnugroup.Size = New System.Drawing.Size(55, 20)
        Me.mnugroup.Text = "Group"
        '
        'grouptool
        '
        Me.grouptool.ForeColor = System.Drawing.Color.BlueViolet
        Me.grouptool.Name = "grouptool"
        Me.grouptool.Size = New System.Drawing.Size(250, 22)
        Me.grouptool.Text = "Group Master"
        '
        'mnucontactinfo
        '
        Me.mnucontactinfo.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnucontactinfo.Name = "mnucontactinfo"
        Me.mnucontactinfo.Size = New System.Drawing.Size(250, 22)
        Me.mnucontactinfo.Text = "Contacts Information"
        '
        'mnuservicecontacts
        '
        Me.mnuservicecontacts.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnuservicecontacts.Name = "mnuservicecontacts"
        Me.mnuservicecontacts.Size = New System.Drawing.Size(250, 22)
        Me.mnuservicecontacts.Text = "Contacts - Service Area"
        '
        'mnusercontactpart
        '
        Me.mnusercontactpart.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnusercontactpart.Name = "mnusercontactpart"
        Me.mnusercontactpart.Size = New System.Drawing.Size(250, 22)
        Me.mnusercontactpart.Text = "Contacts - Service Area - Part"
        '
        'mnucount
        '
        Me.mnucount.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnucount.Name = "mnucount"
        Me.mnucount.Size = New System.Drawing.Size(57, 20)
        Me.mnucount.Text = "Count"
        '
        'mnuregister
        '
        Me.mnuregister.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuregister.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnuregister.Name = "mnuregister"
        Me.mnuregister.Size = New System.Drawing.Size(70, 20)
        Me.mnuregister.Text = "Register"
        '
        'mnuunregister
        '
        Me.mnuunregister.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuunregister.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnuunregister.Name = "mnuunregister"
        Me.mnuunregister.Size = New System.Drawing.Size(86, 20)
        Me.mnuunregister.Text = "UnRegister"
        '
        'mnuaboutus
        '
        Me.mnuaboutus.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnuaboutus.Name = "mnuaboutus"
        Me.mnuaboutus.Size = New System.Drawing.Size(76, 20)
        Me.mnuaboutus.Text = "About Us"
        '
        'mnuexit
        '
        Me.mnuexit.ForeColor = System.Drawing.Color.BlueViolet
        Me.mnuexit.Name = "mnuexit"
        Me.mnuexit.Size = New System.Drawing.Size(42, 20)
        Me.mnuexit.Text = "Exit"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Count, Me.Softwarename, Me.lblDate, Me.lbltime})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 282)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(799, 22)
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Count
        '
        Me.Count.AutoSize = False
        Me.Count.Name = "Count"
        Me.Count.Size = New System.Drawing.Size(250, 17)
        '
        'Softwarename
        '
        Me.Softwarename.AutoSize = False
        Me.Softwarename.Name = "Softwarename"
        Me.Softwarename.Size = New System.Drawing.Size(200, 17)
        Me.Softwarename.Text = "Brasatix NDNC Filter Express"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = False
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(120, 17)
        '
        'lbltime
        '
        Me.lbltime.AutoSize = False
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(120, 17)
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(799, 304)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Brasatix NDNC Filter Express"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuregister As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuunregister As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuaboutus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNDNCEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilBlockno As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnumobile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucheck As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilBlockNoMulti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilVoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Count As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Softwarename As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lbltime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents mnuprocess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents frmIncrFast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnublockmob_land As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuprocessservice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilBlockNoCat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnublocknoinfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnusearchBlockno As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnumobseries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnugroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grouptool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucontactinfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuservicecontacts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnusercontactpart As System.Windows.Forms.ToolStripMenuItem
End Class
