' A Windows Forms window whose constructor calls InitializeComponent, whose Dispose frees the
' component container before the base form cleans up, and whose fields hold its controls plus
' working strings and counters for the rest of this partial class.
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop.Excel
Imports System.IO.Directory
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmContactSearch1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit dispose; a finalizer call (disposing
        ' False) or an absent container skips it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's cleanup runs whichever branch was taken.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events, and reassigning a field
    ''' moves its handlers to the new control.
    ''' </summary>
    Friend WithEvents rdononregister As System.Windows.Forms.RadioButton
    Friend WithEvents rdoregister As System.Windows.Forms.RadioButton
    Friend WithEvents rdoall As System.Windows.Forms.RadioButton
    Friend WithEvents rdononndnc As System.Windows.Forms.RadioButton
    Friend WithEvents rdondnccat As System.Windows.Forms.RadioButton
    Friend WithEvents rdoallowed As System.Windows.Forms.RadioButton
    Friend WithEvents rdondnc As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbtogroup As System.Windows.Forms.ComboBox
    Friend WithEvents cmdcopy As System.Windows.Forms.Button
    Friend WithEvents cmdexportdelete As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents cmbarea As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbgroup As System.Windows.Forms.ComboBox
    Friend WithEvents cmdexport As System.Windows.Forms.Button
    Friend WithEvents chklstseries As System.Windows.Forms.CheckedListBox
    Friend WithEvents rdopartial As System.Windows.Forms.RadioButton
    Friend WithEvents rdofull As System.Windows.Forms.RadioButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    ''' <summary>
    ''' Class-level Dim makes these Private instance fields that keep their values between calls;
    ''' strings start as Nothing.
    ''' </summary>
    Dim str, data As String
    Dim strsub As String
    Dim qstr As String
    Dim filetype As String
    Dim ptype As String
    Dim query As String
    Dim nquery As String
    Dim ext As String
    Dim cmdtype As String
    Dim qtype As String
    ''' <summary>
    ''' These start at zero for each new form instance.
    ''' </summary>
    Dim i, j, k As Integer
    Dim o As Object
    Dim reccount As Integer
End Class
