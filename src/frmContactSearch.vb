' Windows Forms dialog class that declares its child controls as WithEvents fields, plus private
' working strings and counters that every method of the class shares. The constructor builds the
' control tree through InitializeComponent. Dispose releases the designer's component container
' before the base form cleans up.
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmContactSearch
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls with Handles clauses, and assigning a new
    ''' instance to a field moves those bindings to the new control.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmdcopy As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbtogroup As System.Windows.Forms.ComboBox
    Friend WithEvents cmdreset As System.Windows.Forms.Button
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents cmdstart As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Radio buttons that share a parent container are mutually exclusive, so at most one per
    ''' container is checked.
    ''' </summary>
    Friend WithEvents rdononndnc As System.Windows.Forms.RadioButton
    Friend WithEvents rdondnccat As System.Windows.Forms.RadioButton
    Friend WithEvents rdoallowed As System.Windows.Forms.RadioButton
    Friend WithEvents rdondnc As System.Windows.Forms.RadioButton
    Friend WithEvents rdoall As System.Windows.Forms.RadioButton
    Friend WithEvents rdoregister As System.Windows.Forms.RadioButton
    Friend WithEvents rdononregister As System.Windows.Forms.RadioButton
    Friend WithEvents rdoblocknonotcat As System.Windows.Forms.RadioButton
    Friend WithEvents rdononblocknowithcat As System.Windows.Forms.RadioButton
    Friend WithEvents chklstseries As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdchkall As System.Windows.Forms.Button
    Friend WithEvents chkunchkall As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rdopartial As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtfrom As System.Windows.Forms.TextBox
    Friend WithEvents txtto As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdreset1 As System.Windows.Forms.Button
    Friend WithEvents cmdcancel1 As System.Windows.Forms.Button
    Friend WithEvents cmdexport1 As System.Windows.Forms.Button

    ''' <summary>
    ''' In VB.NET the trailing As String applies to every name in the list, so all nine are String
    ''' fields that start as Nothing.
    ''' </summary>
    Dim str, data, strsub, qstr, filetype, ptype, query, nquery, ext As String
    Dim i, j, k As Integer
    Dim o As Object

    ''' <summary>
    ''' An Integer field starts at 0 until code assigns it.
    ''' </summary>
    Dim reccount As Integer

    ''' <summary>
    ''' InitializeComponent must run before any control field is read; until then the fields are
    ''' Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container can be Nothing, and the check skips it then; with disposing False, managed
        ' objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own handle is always released.
        MyBase.Dispose(disposing)
    End Sub
End Class
