' Part of the Crystal Reports stand-in (the real runtime can't be had here): writes the report's rows in the asked
' export format. PDF is a real PDF through PDFsharp; HTML, RTF, CSV and text are written as text; both Excel
' forms as tab-separated text; the report format copies the report's definition.
Imports System.IO
Imports System.Net
Imports System.Text
Imports CrystalDecisions.Shared
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Module ReportWriter
        Private ReadOnly Utf8 As New UTF8Encoding(False)

        ''' <summary>
        ''' Options is read only in the CSV case, and there only for Delimiter and SeparatorText.
        ''' PDF, HTML, text and Excel format options, and the CSV export mode and section options,
        ''' are ignored here, unlike the real runtime, which applies them to the export.
        ''' </summary>
        Sub Write(ByVal Report As ReportDocument, ByVal Format As ExportFormatType, ByVal Options As Object, ByVal FileName As String, ByVal SourceFile As String)
            Dim Rows As List(Of String()) = Report.ReportRows()
            Dim Text As New StringBuilder
            Select Case Format
                Case ExportFormatType.PortableDocFormat
                    WritePdf(Report.Name, Report.ReportText(), FileName)
                    Return
                Case ExportFormatType.CrystalReport
                    File.Copy(SourceFile, FileName, True)
                    Return
                Case ExportFormatType.Text
                    Text.Append(Report.ReportText()).Append(vbCrLf)
                Case ExportFormatType.HTML32, ExportFormatType.HTML40
                    Text.Append("<html><head><title>").Append(WebUtility.HtmlEncode(Report.Name)).Append("</title></head><body><table>").Append(vbCrLf)
                    For Each Row As String() In Rows
                        Text.Append("<tr><td>").Append(WebUtility.HtmlEncode(Row(0).Trim())).Append("</td><td>").Append(WebUtility.HtmlEncode(Row(1))).Append("</td></tr>").Append(vbCrLf)
                    Next
                    Text.Append("</table></body></html>").Append(vbCrLf)
                Case ExportFormatType.CharacterSeparatedValues
                    Dim Csv As CharacterSeparatedValuesFormatOptions = If(TryCast(Options, CharacterSeparatedValuesFormatOptions), New CharacterSeparatedValuesFormatOptions)
                    For Each Row As String() In Rows
                        Text.Append(Csv.Delimiter).Append(Row(0).Trim()).Append(Csv.Delimiter).Append(Csv.SeparatorText)
                        Text.Append(Csv.Delimiter).Append(Row(1)).Append(Csv.Delimiter).Append(vbCrLf)
                    Next
                Case ExportFormatType.WordForWindows
                    Text.Append("{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0\fs20").Append(vbCrLf)
                    For Each Line As String In Report.ReportText().Split({vbCrLf}, StringSplitOptions.None)
                        Text.Append(RtfText(Line)).Append("\par").Append(vbCrLf)
                    Next
                    Text.Append("}").Append(vbCrLf)
                Case ExportFormatType.Excel, ExportFormatType.ExcelRecord
                    For Each Row As String() In Rows
                        Text.Append(Row(0).Trim()).Append(vbTab).Append(Row(1)).Append(vbCrLf)
                    Next
                Case Else
                    Throw New InvalidOperationException("Export failed: no export format is set.")
            End Select
            File.WriteAllText(FileName, Text.ToString(), Utf8)
        End Sub

        Private Function RtfText(ByVal Line As String) As String
            Dim Result As New StringBuilder
            For Each C As Char In Line
                Select Case C
                    Case "\"c, "{"c, "}"c : Result.Append("\"c).Append(C)
                    Case Else
                        If AscW(C) > 127 Then Result.Append("\u").Append(AscW(C)).Append("?"c) Else Result.Append(C)
                End Select
            Next
            Return Result.ToString()
        End Function

        Private Sub WritePdf(ByVal Title As String, ByVal Text As String, ByVal FileName As String)
            UseFontResolver()
            Using Document As New PdfDocument()
                Document.Info.Title = Title
                Dim TextFont As New XFont("Report", 10)
                Dim Lines As New Queue(Of String)(Text.Split({vbCrLf}, StringSplitOptions.None))
                Do
                    Dim Page As PdfPage = Document.AddPage()
                    Using Graphics As XGraphics = XGraphics.FromPdfPage(Page)
                        Dim Y As Double = 50
                        While Lines.Count > 0 AndAlso Y < Page.Height.Point - 50
                            Graphics.DrawString(Lines.Dequeue(), TextFont, XBrushes.Black, New XPoint(50, Y))
                            Y += 14
                        End While
                    End Using
                Loop While Lines.Count > 0
                Document.Save(FileName)
            End Using
        End Sub

        Private ReadOnly FontLock As New Object

        ''' <summary>PDFsharp needs a TrueType font to embed: this one hands it the first system font it finds.</summary>
        Private Sub UseFontResolver()
            SyncLock FontLock
                If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New SystemFontResolver
            End SyncLock
        End Sub

        Private Class SystemFontResolver
            Implements IFontResolver

            Private FontData As Byte()

            Public Function ResolveTypeface(ByVal familyName As String, ByVal bold As Boolean, ByVal italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
                Return New FontResolverInfo("ReportFont")
            End Function

            Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
                If FontData Is Nothing Then FontData = File.ReadAllBytes(FindFont())
                Return FontData
            End Function

            Private Shared Function FindFont() As String
                Dim Candidates As String() = {
                    Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "arial.ttf"),
                    "/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf"}
                For Each Candidate As String In Candidates
                    If File.Exists(Candidate) Then Return Candidate
                Next
                For Each Folder As String In {Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "/usr/share/fonts"}
                    If Folder <> "" AndAlso Directory.Exists(Folder) Then
                        For Each Found As String In Directory.EnumerateFiles(Folder, "*.ttf", SearchOption.AllDirectories)
                            Return Found
                        Next
                    End If
                Next
                Throw New FileNotFoundException("Export failed: no TrueType font was found for the PDF.")
            End Function
        End Class
    End Module

End Namespace
