' Reads job rows from the schedule table through ImportSQLCommand1 and copies each row into one
' element of a V5Jobs array. The option buttons choose the query: every row, or only the jobs
' checked in lstImportJobsList, passed as generated parameters. The reader loop adds one slot per
' row. Nested checks on Occurs, AlternateApp, OutputTo and ExportType then decide which further
' columns are read for that row. Any field whose column is skipped or DBNull keeps its default
' value. Option Strict Off lets the Object values from reader.Item be assigned to typed fields
' with implicit conversion.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class DBUtility
    Inherits System.Windows.Forms.Form

#Region "VB6.0 Jobs Import"

    ''' <summary>
    ''' Builds the array in row order from the reader. It returns Nothing both when no row matches
    ''' and when any step throws, so callers must handle a Nothing result rather than an empty
    ''' array.
    ''' </summary>
    Public Function GetAllVersion5Jobs() As V5Jobs()
        ' Stays Nothing until the first row is read, which is how the empty-result case falls
        ' through to the return below.
        Dim V5JobsArray() As V5Jobs = Nothing
        ' Declared outside the Try so the Catch block can still reach it and close it.
        Dim reader As SqlDataReader = Nothing

        Try
            Dim sqlstr As String
            sqlstr = "select * from schedule"

            ' Sets the full-table query first; it stays in force when the all-jobs option is
            ' checked or when neither option is checked.
            Me.ImportSQLCommand1.CommandText = sqlstr
            If optImportAllJobs.Checked = True Then

            ElseIf optImportSelectedJobs.Checked = True Then
                Dim selectedjobsstr As String = Nothing
                Dim jobid As String = Nothing
                ' Clears earlier parameters so the count used for naming starts at zero and the
                ' names run @job0, @job1, and so on.
                Me.ImportSQLCommand1.Parameters.Clear()
                For Each item As String In lstImportJobsList.CheckedItems
                    jobid = Nothing
                    ' Takes the text between the first character and the first ")" as the job
                    ' number, e.g. "(12) Payroll" gives IndexOf = 3 and Substring(1, 2) = "12". An
                    ' item with no ")" makes the length -2, which throws; the Catch then returns
                    ' Nothing.
                    jobid = item.Substring(1, item.IndexOf(")") - 1)
                    ' The name comes from the parameter count before this item is added, so each
                    ' checked item gets a distinct name.
                    Dim paramname As String = "@job" & Me.ImportSQLCommand1.Parameters.Count
                    Me.ImportSQLCommand1.Parameters.AddWithValue(paramname, jobid)
                    ' In VB a string compared with Nothing equals the empty string, so the first
                    ' item starts the list and later items are appended after commas.
                    If selectedjobsstr = Nothing Then
                        selectedjobsstr = paramname
                    Else
                        selectedjobsstr = selectedjobsstr & "," & paramname
                    End If
                Next
                ' With two checked items the text becomes "select * from schedule where Jobnumber
                ' in ( @job0,@job1 )". With none checked the list is empty, the statement cannot
                ' run, and the exception leads to a Nothing return.
                Me.ImportSQLCommand1.CommandText = "select * from schedule where Jobnumber in ( " & selectedjobsstr & " )"
            End If

            ' Runs whichever command text and parameters were set above, on the command object's
            ' own connection.
            reader = Me.ImportSQLCommand1.ExecuteReader()

            While reader.Read()
                ' Grows the array by one slot per row: the first row creates index 0, and each
                ' later row uses ReDim Preserve to keep earlier elements. After that, UBound
                ' always points at the element for the current row.
                If V5JobsArray Is Nothing Then
                    ReDim V5JobsArray(0)
                Else
                    ReDim Preserve V5JobsArray(UBound(V5JobsArray) + 1)
                End If
                ' Each column is copied only when it is not DBNull, so a null leaves the field at
                ' its default, e.g. 0 for a numeric field.
                If IsDBNull(reader.Item("JobNumber")) = False Then
                    ' CType to Int16 throws for values outside -32768..32767 or values that cannot
                    ' convert, and that makes the whole call return Nothing.
                    V5JobsArray(UBound(V5JobsArray)).IDNum = CType(reader.Item("JobNumber"), Int16)
                End If

                If IsDBNull(reader.Item("JobName")) = False Then
                    V5JobsArray(UBound(V5JobsArray)).Name = reader.Item("JobName").ToString.Trim()
                End If

                If IsDBNull(reader.Item("ReportPath")) = False Then
                    V5JobsArray(UBound(V5JobsArray)).Path = CType(reader.Item("ReportPath"), String)
                End If

                If IsDBNull(reader.Item("Priority")) = False Then
                    V5JobsArray(UBound(V5JobsArray)).Priority = CType(reader.Item("Priority"), Int16)
                End If


                If IsDBNull(reader.Item("Occurs")) = False Then
                    V5JobsArray(UBound(V5JobsArray)).Occurs = CType(reader.Item("Occurs"), Int16)
                End If

                ' Occurs picks the schedule columns to read. 1 reads OccursAt and IncludeWeekend,
                ' 2 reads OccursAt and DayOfWeek, and 3 reads OccursAt, DayOfMonth and AdvMonth.
                ' 0, 4 and any other value read none of them.
                If V5JobsArray(UBound(V5JobsArray)).Occurs = 0 Then

                ElseIf V5JobsArray(UBound(V5JobsArray)).Occurs = 1 Then
                    If IsDBNull(reader.Item("OccursAt")) = False Then
                        V5JobsArray(UBound(V5JobsArray)).OccursAt = CType(reader.Item("OccursAt"), String)
                    End If

                    If IsDBNull(reader.Item("IncludeWeekend")) = False Then
                        V5JobsArray(UBound(V5JobsArray)).IncludeWeekEnd = CType(reader.Item("IncludeWeekend"), Int16)
                    End If

                ElseIf V5JobsArray(UBound(V5JobsArray)).Occurs = 2 Then
                    If IsDBNull(reader.Item("OccursAt")) = False Then
                        V5JobsArray(UBound(V5JobsArray)).OccursAt = CType(reader.Item("OccursAt"), String)
                    End If

                    If IsDBNull(reader.Item("DayOfWeek")) = False Then
                        V5JobsArray(UBound(V5JobsArray)).DayofWeek = CType(reader.Item("DayOfWeek"), String)
                    End If
                ElseIf V5JobsArray(UBound(V5JobsArray)).Occurs = 3 Then
                    If IsDBNull(reader.Item("OccursAt")) = False Then
                        V5JobsArray(UBound(V5JobsArray)).OccursAt = CType(reader.Item("OccursAt"), String)
                    End If

                    If IsDBNull(reader.Item("DayOfMonth")) = False Then
                        ' Assigned without CType, so the conversion from Object to the field's
                        ' type happens at run time under Option Strict Off.
                        V5JobsArray(UBound(V5JobsArray)).DayofMonth = reader.Item("DayOfMonth")
                    End If

                    If IsDBNull(reader.Item("AdvMonth")) = False Then
                        V5JobsArray(UBound(V5JobsArray)).AdvMonth = reader.Item("AdvMonth")
                    End If

                ElseIf V5JobsArray(UBound(V5JobsArray)).Occurs = 4 Then

                End If

                ' Read before the branch below, because its value decides whether any output or
                ' export columns are read at all.
                If IsDBNull(reader.Item("AlternateApp")) = False Then
                    V5JobsArray(UBound(V5JobsArray)).AlternateApp = reader.Item("AlternateApp")
                End If

                ' When AlternateApp is 1, every remaining column is skipped for this row,
                ' including AppendDT and AppendTime.
                If V5JobsArray(UBound(V5JobsArray)).AlternateApp = 1 Then
                    'It is an alternate app that handles job. assuming all jobs processed by that.
                Else
                    If IsDBNull(reader.Item("MultiDestination")) = False Then
                        V5JobsArray(UBound(V5JobsArray)).MultiDestination = reader.Item("MultiDestination")
                    End If

                    ' MultiDestination is stored, but both branches are empty, so it does not
                    ' change which columns are read next.
                    If V5JobsArray(UBound(V5JobsArray)).MultiDestination = 0 Then
                        'No Multidestination settings for this job. So the first item will contain the destination
                    Else
                        'Settings for multidestination

                    End If

                    ' OutputTo selects the destination group. 1 reads printer columns, 2, 4 and 6
                    ' read mail columns, 3 reads FileLocation and 5 reads FTP columns. Any other
                    ' value reads none of these.
                    If IsDBNull(reader.Item("OutputTo")) = False Then
                        V5JobsArray(UBound(V5JobsArray)).OutputTo = reader.Item("OutputTo")
                    End If

                    If V5JobsArray(UBound(V5JobsArray)).OutputTo = 1 Then
                        If IsDBNull(reader.Item("PrintDriver")) = False Then
                            V5JobsArray(UBound(V5JobsArray)).PrintDriver = reader.Item("PrintDriver").ToString.Trim()
                        End If

                        If IsDBNull(reader.Item("PrinterName")) = False Then
                            V5JobsArray(UBound(V5JobsArray)).PrinterName = reader.Item("PrinterName").ToString.Trim()
                        End If

                        If IsDBNull(reader.Item("PrinterPort")) = False Then
                            V5JobsArray(UBound(V5JobsArray)).PrinterPort = reader.Item("PrinterPort").ToString.Trim()
                        End If

                        If IsDBNull(reader.Item("NumOfCopies")) = False Then
                            ' The trimmed text is converted implicitly to the NumOfCopies field's
                            ' type, so non-numeric text would throw if that field is numeric.
                            V5JobsArray(UBound(V5JobsArray)).NumOfCopies = reader.Item("NumOfCopies").ToString.Trim
                        End If


                    ElseIf V5JobsArray(UBound(V5JobsArray)).OutputTo = 2 Or V5JobsArray(UBound(V5JobsArray)).OutputTo = 4 Or V5JobsArray(UBound(V5JobsArray)).OutputTo = 6 Then
                        ' Shared by OutputTo values 2, 4 and 6; each of them fills the same
                        ' address, subject, body, CC, BCC and HTML body fields.
                        If IsDBNull(reader.Item("EmailAddy")) = False Then
                            V5JobsArray(UBound(V5JobsArray)).EmailAddress = reader.Item("EmailAddy").ToString.Trim()
                        End If


                        If IsDBNull(reader.Item("Subject")) = False Then
                            V5JobsArray(UBound(V5JobsArray)).Subject = reader.Item("Subject").ToString.Trim()
                        End If

                        If IsDBNull(reader.Item("Body")) = False Then
                            V5JobsArray(UBound(V5JobsArray)).Body = reader.Item("Body").ToString.Trim()
                        End If

                        If IsDBNull(reader.Item("CC")) = False Then
                            V5JobsArray(UBound(V5JobsArray)).CC = reader.Item("CC").ToString.Trim()
                        End If

                        If IsDBNull(reader.Item("BCC")) = False Then
                            V5JobsArray(UBound(V5JobsArray)).BCC = reader.Item("BCC").ToString.Trim()
                        End If

                        If IsDBNull(reader.Item("HTMLMsgBody")) = False Then
                            ' Unlike the other mail columns, HTMLMsgBody is not trimmed, so its
                            ' surrounding whitespace is kept.
                            V5JobsArray(UBound(V5JobsArray)).HTMLMsgBody = CType(reader.Item("HTMLMsgBody"), String)
                        End If

                    ElseIf V5JobsArray(UBound(V5JobsArray)).OutputTo = 3 Then
                        If IsDBNull(reader.Item("FileLocation")) = False Then
                            V5JobsArray(UBound(V5JobsArray)).FileLocation = reader.Item("FileLocation").ToString.Trim()
                        End If

                    ElseIf V5JobsArray(UBound(V5JobsArray)).OutputTo = 5 Then
                        If IsDBNull(reader.Item("FTPServer")) = False Then
                            V5JobsArray(UBound(V5JobsArray)).FTPServer = reader.Item("FTPServer").ToString.Trim()
                        End If

                        If IsDBNull(reader.Item("FTPAddPath")) = False Then
                            V5JobsArray(UBound(V5JobsArray)).FTPAddPath = reader.Item("FTPAddPath").ToString.Trim()
                        End If

                    End If

                    ' Export settings are read for every OutputTo other than 1, including 0 and
                    ' values with no destination branch above.
                    If V5JobsArray(UBound(V5JobsArray)).OutputTo <> 1 Then
                        If IsDBNull(reader.Item("ExportType")) = False Then
                            V5JobsArray(UBound(V5JobsArray)).ExportType = reader.Item("ExportType")
                        End If

                        ' Only ExportType 1 and 5 read extra columns. 0, 2, 3, 4, 6 and other
                        ' values leave all Excel fields at their defaults.
                        If V5JobsArray(UBound(V5JobsArray)).ExportType = 0 Then

                        ElseIf V5JobsArray(UBound(V5JobsArray)).ExportType = 1 Then
                            If IsDBNull(reader.Item("ExcelUseConstantColumnWidth")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelUseConstantColumnWidth = reader.Item("ExcelUseConstantColumnWidth")
                            End If

                            ' The constant-width flag chooses between the area columns (flag 0)
                            ' and the fixed column width (flag 1). Any other flag value reads
                            ' neither.
                            If V5JobsArray(UBound(V5JobsArray)).ExcelUseConstantColumnWidth = 0 Then
                                If IsDBNull(reader.Item("ExcelAreaType")) = False Then
                                    V5JobsArray(UBound(V5JobsArray)).ExcelAreaType = reader.Item("ExcelAreaType")
                                End If


                                If IsDBNull(reader.Item("ExcelAreaNum")) = False Then
                                    V5JobsArray(UBound(V5JobsArray)).ExcelAreaNum = reader.Item("ExcelAreaNum")
                                End If

                            ElseIf V5JobsArray(UBound(V5JobsArray)).ExcelUseConstantColumnWidth = 1 Then
                                If IsDBNull(reader.Item("ExcelConstantColumnWidth")) = False Then
                                    V5JobsArray(UBound(V5JobsArray)).ExcelConstantColumnWidth = reader.Item("ExcelConstantColumnWidth")
                                End If
                            End If


                            ' Page breaks, date conversion and grid lines are read whatever the
                            ' width flag is.
                            If IsDBNull(reader.Item("ExcelPageBreaks")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelPageBreaks = reader.Item("ExcelPageBreaks")
                            End If

                            If IsDBNull(reader.Item("ExcelConvertDate")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelConvertDate = reader.Item("ExcelConvertDate")
                            End If

                            If IsDBNull(reader.Item("ExcelShowGridLine")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelShowGridLine = reader.Item("ExcelShowGridLine")
                            End If

                            'Tabular format
                            If IsDBNull(reader.Item("ExcelUseTabularFormat")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelUseTabularFormat = reader.Item("ExcelUseTabularFormat")
                            End If

                            If IsDBNull(reader.Item("ExcelTabHasColumnHeadings")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelTabHasColumnHeadings = reader.Item("ExcelTabHasColumnHeadings")
                            End If

                        ElseIf V5JobsArray(UBound(V5JobsArray)).ExportType = 2 Then

                        ElseIf V5JobsArray(UBound(V5JobsArray)).ExportType = 3 Then

                        ElseIf V5JobsArray(UBound(V5JobsArray)).ExportType = 4 Then

                        ElseIf V5JobsArray(UBound(V5JobsArray)).ExportType = 5 Then
                            ' ExportType 5 uses the same width choice as type 1, then reads a
                            ' larger set of Excel options.
                            If IsDBNull(reader.Item("ExcelUseConstantColumnWidth")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelUseConstantColumnWidth = reader.Item("ExcelUseConstantColumnWidth")
                            End If

                            If V5JobsArray(UBound(V5JobsArray)).ExcelUseConstantColumnWidth = 0 Then
                                If IsDBNull(reader.Item("ExcelAreaType")) = False Then
                                    V5JobsArray(UBound(V5JobsArray)).ExcelAreaType = reader.Item("ExcelAreaType")
                                End If


                                If IsDBNull(reader.Item("ExcelAreaNum")) = False Then
                                    V5JobsArray(UBound(V5JobsArray)).ExcelAreaNum = reader.Item("ExcelAreaNum")
                                End If

                            ElseIf V5JobsArray(UBound(V5JobsArray)).ExcelUseConstantColumnWidth = 1 Then
                                If IsDBNull(reader.Item("ExcelConstantColumnWidth")) = False Then
                                    V5JobsArray(UBound(V5JobsArray)).ExcelConstantColumnWidth = reader.Item("ExcelConstantColumnWidth")
                                End If
                            End If


                            If IsDBNull(reader.Item("ExcelUseConstantColumnWidth")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelUseConstantColumnWidth = reader.Item("ExcelUseConstantColumnWidth")
                            End If


                            ' These options are read only for ExportType 5; a type 1 job keeps
                            ' their defaults.
                            If IsDBNull(reader.Item("ExcelUseFormatinDataOnly")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelUseFormatinDataOnly = reader.Item("ExcelUseFormatinDataOnly")
                            End If

                            If IsDBNull(reader.Item("ExcelExportImages")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelExportImages = reader.Item("ExcelExportImages")
                            End If

                            If IsDBNull(reader.Item("ExcelUseWorksheetFunctions")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelUseWorksheetFunctions = reader.Item("ExcelUseWorksheetFunctions")
                            End If


                            If IsDBNull(reader.Item("ExcelMaintainRelativeObjectPosition")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelMaintainRelativeObjectPosition = reader.Item("ExcelMaintainRelativeObjectPosition")
                            End If

                            If IsDBNull(reader.Item("ExcelMaintainColumnAlignment")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelMaintainColumnAlignment = reader.Item("ExcelMaintainColumnAlignment")
                            End If


                            If IsDBNull(reader.Item("ExcelExportPageAreaPair")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelExportPageAreaPair = reader.Item("ExcelExportPageAreaPair")
                            End If

                            If IsDBNull(reader.Item("ExcelChopHeader")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelChopHeader = reader.Item("ExcelChopHeader")
                            End If

                            'Tabular format
                            If IsDBNull(reader.Item("ExcelUseTabularFormat")) = False Then
                                ' The tabular-format pair is read for both type 1 and type 5,
                                ' matching the block in the type 1 branch.
                                V5JobsArray(UBound(V5JobsArray)).ExcelUseTabularFormat = reader.Item("ExcelUseTabularFormat")
                            End If

                            If IsDBNull(reader.Item("ExcelTabHasColumnHeadings")) = False Then
                                V5JobsArray(UBound(V5JobsArray)).ExcelTabHasColumnHeadings = reader.Item("ExcelTabHasColumnHeadings")
                            End If

                        ElseIf V5JobsArray(UBound(V5JobsArray)).ExportType = 6 Then

                        End If
                    End If


                    ' The append settings are read for every job not handled by an alternate app,
                    ' whatever OutputTo and ExportType are.
                    If IsDBNull(reader.Item("AppendDT")) = False Then
                        V5JobsArray(UBound(V5JobsArray)).AppendDT = reader.Item("AppendDT")
                    End If

                    If IsDBNull(reader.Item("AppendTime")) = False Then
                        V5JobsArray(UBound(V5JobsArray)).AppendTime = reader.Item("AppendTime")
                    End If
                End If
            End While
            ' Closes the reader before returning, since the command's connection cannot run
            ' another reader while this one is open.
            reader.Close()
            ' Returns Nothing when the reader produced no rows, because the array was never
            ' created.
            Return V5JobsArray
        Catch ex As Exception
            ' The reader is still Nothing if the failure happened before ExecuteReader returned,
            ' for example while parsing a list item.
            If reader IsNot Nothing Then reader.Close()
            ' The exception itself is discarded, so this result looks the same to the caller as an
            ' empty query result.
            Return Nothing
        End Try
    End Function

#End Region
End Class
