' Declares a Windows form's designer-managed controls (a report tree view, a checked list of
' import jobs, radio buttons, check boxes, labels and buttons) as Friend WithEvents fields, so
' event handlers in the class can attach to them with Handles clauses, and adds two private string
' fields.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DBUtility
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A WithEvents field's Handles clauses follow whatever control it currently references, so
    ''' reassigning it moves handlers to the new instance.
    ''' </summary>
    Friend WithEvents optClientNormal As System.Windows.Forms.RadioButton
    Friend WithEvents trvReportList As System.Windows.Forms.TreeView
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents lstImportJobsList As System.Windows.Forms.CheckedListBox
    Friend WithEvents optImportSelectedJobs As System.Windows.Forms.RadioButton
    Friend WithEvents optImportAllJobs As System.Windows.Forms.RadioButton
    Friend WithEvents chkImportGroupReports As System.Windows.Forms.CheckBox
    Friend WithEvents btnImportDeselectAll As System.Windows.Forms.Button
    Friend WithEvents btnImportSelectAll As System.Windows.Forms.Button
    Friend WithEvents grpImportOptions As System.Windows.Forms.GroupBox
    Friend WithEvents chkImportCreateSepReports As System.Windows.Forms.CheckBox
    Friend WithEvents btnCloseImportDetails As System.Windows.Forms.Button
    Friend WithEvents chkImportMapLogonInfo As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' A class-level Dim is Private, and the field stays Nothing until something assigns it.
    ''' </summary>
    Dim SitePassword As String

    ''' <summary>
    ''' This field is also Private and stays Nothing until it is assigned.
    ''' </summary>
    Dim MassParmName As String

End Class
