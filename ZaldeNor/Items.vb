' Designer half of a Windows Forms window that declares its controls: an import area (table
' chooser, table/view/procedure checkboxes, preview grid, SQL error box), encryption settings and
' several generic text boxes and lists. Public Short fields hold job, program-group and item
' identifiers, and the ItemSaved event lets other code react when the form raises it. The ODBC32
' declarations list ODBC data sources in the usual order: SQLAllocEnv gets an environment handle,
' SQLDataSources is called repeatedly with it, and SQLFreeEnv releases it.
Imports System.Data.Odbc

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Items
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents cmbImportTables As System.Windows.Forms.ComboBox
    Friend WithEvents optImportTypeDisabled As System.Windows.Forms.RadioButton
    Friend WithEvents grdImportPreview As System.Windows.Forms.DataGridView
    Friend WithEvents lblSQLError As System.Windows.Forms.Label
    Friend WithEvents txtSQLError As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents chkShowIDs As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents txtEncryptionFilename As System.Windows.Forms.TextBox
    Friend WithEvents numEncryptionPasswordLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents chkImportProcedures As System.Windows.Forms.CheckBox
    Friend WithEvents chkImportViews As System.Windows.Forms.CheckBox
    Friend WithEvents chkImportTables As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Short limits these identifiers to -32768 through 32767; larger values overflow on
    ''' assignment.
    ''' </summary>
    Public cls_JobIDNum As Short
    Public cls_ProGrpIDNum As Short
    Public cls_ItemIDNum As Short

    Private cls_JobIsEmbedded As Boolean
    Private cls_HtmlExport40 As Boolean


    Private LastParameterSelected As String
    Private LastParameterType As FenvaRel.SDL.ParmKind

    Public Event ItemSaved As ItemSavedEventHandler


    ''' <summary>
    ''' Ansi marshalling copies ServerName and Description as fixed buffers, so callers pass
    ''' pre-sized strings and give their sizes in BufferLength1 and BufferLength2; the real name
    ''' lengths come back in the two ByRef Short arguments. Direction selects fetching the first or
    ''' the next source, and a no-data return code ends the listing.
    ''' </summary>
    Public Declare Ansi Function SQLDataSources Lib "odbc32.dll" (ByVal EnvironmentHandle As IntPtr, ByVal Direction As Short, ByVal ServerName As String, ByVal BufferLength1 As Short, ByRef NameLength1Ptr As Short, ByVal Description As String, ByVal BufferLength2 As Short, ByRef NameLength2Ptr As Short) As Short
    ''' <summary>
    ''' The new environment handle is written through the ByRef argument and stays open until
    ''' SQLFreeEnv releases it.
    ''' </summary>
    Private Declare Ansi Function SQLAllocEnv Lib "ODBC32.DLL" (ByRef env As IntPtr) As Short
    Public Declare Ansi Function SQLFreeEnv Lib "odbc32.dll" (ByVal Handle As IntPtr) As Short

End Class
