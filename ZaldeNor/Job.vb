' Declares the state of the Job Windows Forms form in one part of a partial class. It holds the
' designer controls, the strings and mode used to build SQL for manual mass distribution, and the
' JobIDNum and ProGrpIDNum values. It also holds a set of TabPage holders, a FenvaRel.DAL
' reference, a save event, and Win32 and ODBC entry points. No procedures appear here, so every
' field is read and written by other parts of the class. ODBC requires the three ODBC declarations
' to be called in order: allocate an environment, enumerate data sources with it, then free it.
#Region "Imports"
Imports FenvaRel
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Net.Mime.MediaTypeNames
Imports System.Security.Permissions
Imports Chilkat

Imports System.Runtime.InteropServices.Marshal
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Odbc


#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Job
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers in the form's other parts bind to these controls with
    ''' Handles clauses. Assigning a new control to one of these fields moves those bindings to the
    ''' new control.
    ''' </summary>
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents chkExternalLogging As System.Windows.Forms.CheckBox
    Friend WithEvents cmbMDAutoLoggingFieldComplete As System.Windows.Forms.ComboBox
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents cmbMDAutoLoggingFieldStart As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMDAutoLoggingFieldFailed As System.Windows.Forms.ComboBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents grpManExternalLogging As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents chkManExternalLogging As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox

#Region "Variable Declaration"
    '*******************************************************************************
    'Declarations
    '*******************************************************************************
    '********************
    '* Classes
    '********************


    Private cls_SQLWhere As String          'Global String for Manual SQL Statement
    ''' <summary>
    ''' These String fields start as Nothing. VB's &amp; operator treats Nothing as an empty string,
    ''' so joining them before they are assigned gives an incomplete statement rather than an
    ''' exception.
    ''' </summary>
    Private cls_SQLSelect As String          'Global String for Manual SQL Statement
    Private cls_SQLTable As String        'Global string for the name of the Proper TABLE
    Private cls_ActiveTableName As String       'Global string for table name for manual mass distribution
    Private cls_CurrentMassSQLMode As FenvaRel.SDL.SQLMode        'Global enumerator for SQL type for mass distribution
    ''' <summary>
    ''' Both IDs are Public Short, so other code can set them directly. They start at 0 and hold
    ''' values only from -32768 to 32767.
    ''' </summary>
    Public JobIDNum As Short
    Public ProGrpIDNum As Short
    ''' <summary>
    ''' These TabPage references are plain fields, not WithEvents, so Handles clauses cannot bind to
    ''' pages held here. Each is Nothing until assigned.
    ''' </summary>
    Private TabStorageExport As TabPage
    Private TabStorageReports As TabPage
    Private TabStorageMassDist As TabPage
    Private TabStorageMDTable As TabPage
    Private TabStorageMDSQL As TabPage
    Private TabStorageMDRecord As TabPage
    Private TabStorageMDLink As TabPage
    Private TabStorageMDCompletion As TabPage
    Private TabStorageMDPreview As TabPage

    ''' <summary>
    ''' SyrotorDataAccess is declared here but not initialised in this declaration. It is Nothing until
    ''' assigned, and any member call made before then throws NullReferenceException.
    ''' </summary>
    Private SyrotorDataAccess As FenvaRel.DAL


    ''' <summary>
    ''' The handler signature comes from the JobDetailSavedEventHandler delegate. If no handler is
    ''' attached, raising the event does nothing.
    ''' </summary>
    Public Event JobDetailSaved As JobDetailSavedEventHandler

    ''' <summary>
    ''' EM_CHARFROMPOS asks an edit control for the character nearest a client point. lParam packs x
    ''' in the low word and y in the high word, so the point (10, 20) becomes 20 * 65536 + 10 =
    ''' 1310730.
    ''' </summary>
    Private Const EM_CHARFROMPOS As Int32 = &HD7&
    Private Declare Function SendMessageLong Lib "user32" Alias "SendMessageA" _
      (ByVal ByValhWnd As System.IntPtr, ByVal ByValwMsg As Int32, _
      ByVal wParam As Int32, ByVal lParam As Int32) As Long

    ''' <summary>
    ''' SQLAllocEnv writes a new ODBC environment handle into env and returns 0 on success. The
    ''' handle must be passed to SQLDataSources and finally released with SQLFreeEnv.
    ''' </summary>
    Private Declare Function SQLAllocEnv Lib "ODBC32.DLL" (ByRef env As IntPtr) As Short
    Declare Function SQLFreeEnv Lib "odbc32.dll" (ByVal Handle As System.IntPtr) As Short
    ''' <summary>
    ''' The caller supplies a pre-sized ServerName string whose capacity goes in BufferLength1. The
    ''' actual name length comes back in NameLength1Ptr, so the name is that many leading
    ''' characters; Description works the same way. Direction selects a first or next fetch, and a
    ''' return of 100 (SQL_NO_DATA) means the enumeration has ended.
    ''' </summary>
    Declare Function SQLDataSources Lib "odbc32.dll" _
       (ByVal EnvironmentHandle As IntPtr,
        ByVal Direction As Short,
        ByVal ServerName As String,
        ByVal BufferLength1 As Short,
        ByRef NameLength1Ptr As Short,
        ByVal Description As String,
        ByVal BufferLength2 As Short,
        ByRef NameLength2Ptr As Short) As Short

#End Region

End Class 'Job
