' Stand-in for the Crystal Reports control CrystalDecisions.Windows.Forms.CrystalReportViewer (the real runtime can't
' be had here): shows the report's text (its name, connections and parameter values) in a read-only text box.
' Only the members the project calls.
Imports System.Drawing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Enum ToolPanelViewType
        None = 0
        GroupTree = 1
        ParameterPanel = 2
    End Enum

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly View As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both,
                                                   .WordWrap = False, .TabStop = False, .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9)}
        Private Source As Object

        Public Property ActiveViewIndex As Integer = -1
        Public Property EnableDrillDown As Boolean = True
        Public Property EnableToolTips As Boolean = True
        Public Property ToolPanelView As ToolPanelViewType

        Public Sub New()
            Controls.Add(View)
        End Sub

        ''' <summary>A loaded ReportDocument, or the path of a report definition file.</summary>
        Public Property ReportSource As Object
            Get
                Return Source
            End Get
            Set(ByVal value As Object)
                Source = value
                ShowReport()
            End Set
        End Property

        ''' <summary>Zoom in percent; 0 and 1 (page width, whole page) show the text at its own size.</summary>
        Public Sub Zoom(ByVal ZoomLevel As Integer)
            Dim Size As Single = If(ZoomLevel < 25, 9.0F, 9.0F * ZoomLevel / 100.0F)
            View.Font = New Font(FontFamily.GenericMonospace, Size)
        End Sub

        Public Overrides Sub Refresh()
            ShowReport()
            MyBase.Refresh()
        End Sub

        Private Sub ShowReport()
            Dim Report As ReportDocument = TryCast(Source, ReportDocument)
            If Report Is Nothing AndAlso TypeOf Source Is String Then
                Report = New ReportDocument
                Report.Load(CStr(Source))
            End If
            View.Text = If(Report IsNot Nothing AndAlso Report.IsLoaded, Report.ReportText(), "")
        End Sub
    End Class

End Namespace
