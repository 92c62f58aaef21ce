' Copies, moves and stores job items in SQL Server, together with their parameter rows and export
' definitions, as part of the DAL class. Every method runs through the shared command
' clsSQLCommand1 and replaces its CommandText, so two of these methods must not run at once.
' CopyAllItems and CopyItem read an item's parameters and exports under its old ID and write the
' item under a number from GetNextJobItemNumber. They then write each parameter again through
' PutDBParameterData, and each export through GetNextExportNumber and PutExportObject. Failures
' inside each Try are logged, reported through ErrorHasHappened and turned into a False, Nothing
' or zero result.
Imports System.Data.SqlClient


Partial Public Class DAL

#Region "Declarations"


    'These objects keep ONE copy of the software settings, 
    '    collection and individual client setting profiles

#End Region

#Region " DBParameter Table Methods"


    ''' <summary>
    ''' Reads every parameter row stored for one item and returns them as an array, one element per
    ''' row, in reader order. The result is Nothing both when the item has no rows and when an error
    ''' occurs, so callers must check for Nothing before looping.
    ''' </summary>
    Public Function GetCollectionOfParameters(ByVal ItemIDNum As Int16) As SDL.DBParameterObject()

        Dim ProcID As Int16 = 2458
        Dim ItemGrpSQLReader As SqlDataReader = Nothing

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Entering proceedure", "")

        Try
            Dim SenderObjects() As SDL.DBParameterObject = Nothing
            Dim SenderCount As Int16 = 0

            ' The numeric ID is inlined as text, so this query uses no command parameters.
            clsSQLCommand1.CommandText = "Select * FROM Syrotor_ProGrp_Item_Parameter where ItemIDNum =" & ItemIDNum.ToString.Trim

            ItemGrpSQLReader = clsSQLCommand1.ExecuteReader()

            If ItemGrpSQLReader.HasRows = True Then

                Dim NewSenderCount As Int16 = 0

                ' SenderObjects stays Nothing unless at least one row is read, because the array
                ' is only created by the ReDim inside this loop.
                While ItemGrpSQLReader.Read

                    ' The array grows by one slot per row. For example, three rows give indexes 0,
                    ' 1 and 2, and NewSenderCount ends at 3.
                    ReDim Preserve SenderObjects(NewSenderCount)

                    ' ItemIDNum comes from the argument, not from the row, so every element
                    ' carries the ID that was asked for.
                    SenderObjects(NewSenderCount).ItemIDNum = CShort(ItemIDNum.ToString.Trim)

                    ' A NULL column is skipped, which leaves that field at its default value
                    ' rather than failing the cast.
                    If Not IsDBNull(ItemGrpSQLReader("ParameterName")) Then SenderObjects(NewSenderCount).ParameterName = CStr(ItemGrpSQLReader("ParameterName"))
                    If Not IsDBNull(ItemGrpSQLReader("DescreteValue")) Then SenderObjects(NewSenderCount).DiscreteValue = CStr(ItemGrpSQLReader("DescreteValue"))
                    If Not IsDBNull(ItemGrpSQLReader("VariStartType")) Then SenderObjects(NewSenderCount).VariStartType = CStr(ItemGrpSQLReader("VariStartType"))
                    If Not IsDBNull(ItemGrpSQLReader("VariStartAmount")) Then SenderObjects(NewSenderCount).VariStartAmount = CShort(ItemGrpSQLReader("VariStartAmount"))
                    ' Apply and the two range types are stored as integers and cast back to their
                    ' SDL enums.
                    If Not IsDBNull(ItemGrpSQLReader("Apply")) Then SenderObjects(NewSenderCount).Apply = CType(CInt(ItemGrpSQLReader("Apply")), SDL.ParmApply)
                    If Not IsDBNull(ItemGrpSQLReader("RangeStart")) Then SenderObjects(NewSenderCount).RangeStart = CStr(ItemGrpSQLReader("RangeStart"))
                    If Not IsDBNull(ItemGrpSQLReader("RangeStartType")) Then SenderObjects(NewSenderCount).RangeStartType = CType(CInt(ItemGrpSQLReader("RangeStartType")), SDL.RangeType)
                    If Not IsDBNull(ItemGrpSQLReader("RangeEnd")) Then SenderObjects(NewSenderCount).RangeEnd = CStr(ItemGrpSQLReader("RangeEnd"))
                    If Not IsDBNull(ItemGrpSQLReader("RangeEndType")) Then SenderObjects(NewSenderCount).RangeEndType = CType(CInt(ItemGrpSQLReader("RangeEndType")), SDL.RangeType)
                    If Not IsDBNull(ItemGrpSQLReader("VariEndType")) Then SenderObjects(NewSenderCount).VariEndType = CStr(ItemGrpSQLReader("VariEndType"))
                    If Not IsDBNull(ItemGrpSQLReader("VariEndAmount")) Then SenderObjects(NewSenderCount).VariEndAmount = CShort(ItemGrpSQLReader("VariEndAmount"))

                    NewSenderCount += 1

                End While

            End If

            ' The reader must be closed before the shared command can run another statement on the
            ' same connection.
            ItemGrpSQLReader.Close()

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Exiting proceedure", "")

            Return SenderObjects

        Catch ex As Exception

            ' The reader may be Nothing if ExecuteReader itself failed, hence the check before
            ' closing it.
            If ItemGrpSQLReader IsNot Nothing AndAlso ItemGrpSQLReader.IsClosed = False Then ItemGrpSQLReader.Close()
            LogEvent(0, "DAL", ProcID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving collection of parameters ID:" & ProcID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing

        End Try

    End Function


    ''' <summary>
    ''' Inserts one parameter row and returns True when the insert ran, or False after logging and
    ''' raising ErrorHasHappened.
    ''' </summary>
    Public Function PutDBParameterData(ByVal ParmDetail As SDL.DBParameterObject) As Boolean

        Dim ProcID As Int16 = 2459

        Dim ItemGrpSQLReader As SqlDataReader = Nothing

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Entering proceedure", "")

        Try

            ' Clearing first drops any parameters left on the shared command by an earlier
            ' statement.
            clsSQLCommand1.Parameters.Clear()
            ' A Nothing string is sent as an empty string, so the text columns receive "" rather
            ' than NULL.
            clsSQLCommand1.Parameters.AddWithValue("@VariStartType", If(ParmDetail.VariStartType, ""))
            clsSQLCommand1.Parameters.AddWithValue("@VariEndType", If(ParmDetail.VariEndType, ""))
            clsSQLCommand1.Parameters.AddWithValue("@ParameterName", If(ParmDetail.ParameterName, ""))
            clsSQLCommand1.Parameters.AddWithValue("@DescreteValue", If(ParmDetail.DiscreteValue, ""))
            clsSQLCommand1.Parameters.AddWithValue("@RangeStart", If(ParmDetail.RangeStart, ""))
            clsSQLCommand1.Parameters.AddWithValue("@RangeEnd", If(ParmDetail.RangeEnd, ""))

            ' The ID, the amounts and the enums are inlined as numbers; each enum is written as
            ' its integer through CInt, which GetCollectionOfParameters casts back.
            clsSQLCommand1.CommandText = "Insert into Syrotor_ProGrp_Item_Parameter (ItemIDNum,ParameterName,DescreteValue,RangeStart,RangeEnd,RangeStartType,RangeEndType,VariStartType,VariStartAmount,VariEndType,VariEndAmount,Apply) Values (" & ParmDetail.ItemIDNum.ToString & ",@ParameterName,@DescreteValue,@RangeStart,@RangeEnd," & CInt(ParmDetail.RangeStartType).ToString & "," & CInt(ParmDetail.RangeEndType).ToString & ",@VariStartType," & ParmDetail.VariStartAmount.ToString & ",@VariEndType," & ParmDetail.VariEndAmount.ToString & "," & CInt(ParmDetail.Apply).ToString & ")"

            clsSQLCommand1.ExecuteNonQuery()


            Return True

        Catch ex As Exception

            LogEvent(0, "DAL", ProcID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error storing parameter ID:" & ProcID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False

        Finally
            ' Clearing again in Finally leaves the shared command without parameters for the next
            ' caller, whether the insert worked or not.
            clsSQLCommand1.Parameters.Clear()
        End Try

    End Function


#End Region

#Region " Item Table Methods"

    ''' <summary>
    ''' Copies every item of JobID into NewJobID, giving each copy a new item number and copying its
    ''' parameters and exports under that number. It returns True once the loop completes, and False
    ''' if any exception escapes into the Catch.
    ''' </summary>
    Public Function CopyAllItems(ByVal JobID As Integer, ByVal NewJobID As Integer) As Boolean
        Dim NewItemIDNumber As Int16
        Dim OrigItemIDnum As Int16
        Dim ProcID As Int16 = 2462

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Entering proceedure", "")

        Try
            ' CShort raises an overflow for a JobID above 32767, and the Catch below then returns
            ' False.
            Dim AllItems() As SDL.ItemDetail = Me.GetCollectionOfItems(CShort(JobID))

            For Each ItemD As SDL.ItemDetail In AllItems
                'Get a new number 
                NewItemIDNumber = GetNextJobItemNumber()
                ' The original ID must be kept before IDNum is overwritten, because the parameters
                ' and exports are still stored under it.
                OrigItemIDnum = ItemD.IDNum
                'Update ItemObject with New detail
                'Item Detail
                ItemD.IDNum = NewItemIDNumber
                ' Only the job number changes besides the ID, so the copy keeps all other item
                ' details.
                ItemD.JobIDNum = CShort(NewJobID)

                ' Parameters and exports are only copied when the new item row was written.
                If PutItemobject(ItemD) = True Then
                    'Parameters
                    'Note this returns an array, if its nothing we get a nasty error. Make sure you check it.
                    Dim AllParameters() As SDL.DBParameterObject = GetCollectionOfParameters(OrigItemIDnum)
                    If AllParameters Is Nothing = False Then
                        For Each Parm As SDL.DBParameterObject In AllParameters
                            'update parm with new detail
                            Parm.ItemIDNum = NewItemIDNumber
                            ' The outcome is not acted on here; PutDBParameterData reports its own
                            ' failures through the log and ErrorHasHappened.
                            If PutDBParameterData(Parm) = True Then
                            Else
                            End If
                        Next
                    End If
                    'Export

                    Dim AllExports() As SDL.ExportObject = GetCollectionofExports(OrigItemIDnum)
                    If AllExports Is Nothing = False Then
                        For Each Exp As SDL.ExportObject In AllExports
                            ' Each copied export needs its own number, so GetNextExportNumber runs
                            ' once per export.
                            Dim NextExportNumber As Int16 = GetNextExportNumber()
                            Exp.IDNum = NextExportNumber
                            Exp.ItemIdNum = NewItemIDNumber
                            ' A zero number means none could be issued, so the export is not written.
                            If NextExportNumber <> 0 Then PutExportObject(Exp)
                        Next
                    End If
                End If
            Next

            ' True is reached after all items were walked, whatever the individual Put calls
            ' returned.
            Return True

        Catch ex As Exception

            LogEvent(0, "DAL", ProcID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error copying item. ID:" & ProcID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False

        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Exiting proceedure", "")
        End Try

    End Function


    ''' <summary>
    ''' Makes a copy of one item in its own job under a new item number, then copies its parameter
    ''' rows and exports to that number. JobIDNum is left unchanged.
    ''' </summary>
    Public Function CopyItem(ByVal ItemIDNum As Int32) As Boolean
        Dim ProcID As Int16 = 2463

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Entering proceedure", "")

        Try
            'Get the details of the existing item
            Dim ItemObj As SDL.ItemDetail = Me.GetItemObject(CShort(ItemIDNum))
            'Get a new number 
            Dim NewItemIDNumber As Integer = GetNextJobItemNumber()
            'Update ItemObject with New detail
            'Item Detail
            ItemObj.IDNum = CShort(NewItemIDNumber)
            ' The new item number is set on the object before the write, so PutItemobject stores a
            ' second item rather than the original.
            If PutItemobject(ItemObj) = True Then

                'Parameters
                'Note this returns an array, if its nothing we get a nasty error. Make sure you check it.
                Dim AllParameters() As SDL.DBParameterObject = GetCollectionOfParameters(CShort(ItemIDNum))

                If AllParameters Is Nothing = False Then
                    For Each Parm As SDL.DBParameterObject In AllParameters
                        'update parm with new detail
                        Parm.ItemIDNum = CShort(NewItemIDNumber)
                        If PutDBParameterData(Parm) = True Then
                        End If
                    Next
                End If

                'Export

                Dim AllExports() As SDL.ExportObject = GetCollectionofExports(CShort(ItemIDNum))

                ' Each export is written again under a freshly issued export number and the new
                ' item number.
                For Each Exp As SDL.ExportObject In AllExports
                    Dim NextExportNumber As Int16 = GetNextExportNumber()
                    Exp.IDNum = NextExportNumber
                    Exp.ItemIdNum = CShort(NewItemIDNumber)
                    PutExportObject(Exp)
                Next
            End If

            Return True

        Catch ex As Exception

            LogEvent(0, "DAL", ProcID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error copying item. ID:" & ProcID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False

        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Exiting proceedure", "")
        End Try

    End Function


    ''' <summary>
    ''' Moves an item to another job by changing only its JobIDNum. Its parameters and exports are
    ''' stored against the item ID alone, so they follow it without further writes.
    ''' </summary>
    Public Function MoveItemDetail(ByVal ItemIDNum As Int16, ByVal NewJobIDNum As Int16) As Boolean
        Dim ProcID As Int16 = 2465

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Entering proceedure", "")

        Try
            ' Both IDs are inlined as numbers; no command parameters are involved.
            clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Item set JobIDNum = " & NewJobIDNum.ToString.Trim & "  Where ItemIdNum = " & ItemIDNum.ToString.Trim

            clsSQLCommand1.ExecuteNonQuery()
            ' True means the statement ran, not that a row was changed; the row count from
            ' ExecuteNonQuery is not checked.
            Return True

        Catch ex As Exception

            LogEvent(0, "DAL", ProcID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error moving item  ID:" & ProcID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False

        End Try

    End Function


#End Region

#Region "Export Table Methods"
    ''' <summary>
    ''' Issues the next export number by raising the counter in Syrotor_Config inside one
    ''' serializable transaction. It returns the raised value, or 0 when the raise could not be
    ''' confirmed or an error occurred.
    ''' </summary>
    Public Function GetNextExportNumber() As Int16
        Dim ProcID As Int16 = 2470

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Entering proceedure", "")
        Dim ClientSQLReader As SqlDataReader = Nothing

        ' Serializable isolation keeps the rows that were read locked until commit, so no other
        ' transaction can change the counter between the read and the update below. This call sits
        ' outside the Try, so a failure here reaches the caller.
        Dim clsSQLTran As SqlTransaction = clsSQLConn1.BeginTransaction(IsolationLevel.Serializable)

        ' The shared command must be enlisted, since a connection with an open transaction rejects
        ' commands that are not part of it.
        clsSQLCommand1.Transaction = clsSQLTran
        Dim TempInt16 As Int16

        Try
            Dim PreviousExportNumber As Int16
            Dim CurrentExportNumber As Int16

            clsSQLCommand1.CommandText = "Select NextExportIDNum from Syrotor_Config"

            ClientSQLReader = clsSQLCommand1.ExecuteReader()
            ' Only the first row is read; if the table is empty, reading the column raises an
            ' exception and the Catch rolls back.
            ClientSQLReader.Read()
            ' A counter above 32767 fails CShort and is handled by the Catch like any other error.
            PreviousExportNumber = CShort(ClientSQLReader.Item("NextExportIDNum"))
            ClientSQLReader.Close()

            ' The update has no Where clause, so it raises the counter on every row of the table.
            clsSQLCommand1.CommandText = "update Syrotor_Config set NextExportIDNum = NextExportIDNum + 1"

            clsSQLCommand1.ExecuteNonQuery()

            clsSQLCommand1.CommandText = "Select NextExportIDNum from Syrotor_Config"

            ClientSQLReader = clsSQLCommand1.ExecuteReader()
            ClientSQLReader.Read()
            CurrentExportNumber = CShort(ClientSQLReader.Item("NextExportIDNum"))
            ClientSQLReader.Close()

            ' Commit only if this transaction raised the counter by exactly one. For example, 41
            ' read before and 42 read after commits and returns 42, which is also the value now
            ' stored in Syrotor_Config.
            If CurrentExportNumber = (PreviousExportNumber + 1) Then

                clsSQLTran.Commit()

                If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Exiting proceedure", "")
                TempInt16 = CurrentExportNumber
            Else

                ' Rolling back undoes the increment, so the stored counter is left as it was.
                clsSQLTran.Rollback()

                If ClientSQLReader.IsClosed = False Then ClientSQLReader.Close()
                LogEvent(0, "DAL", 2460, "Error in proceedure: Miss match number", "")
                RaiseEvent ErrorHasHappened("Error retrieving next export ID number ID:" & ProcID.ToString & ".1", "", "miss match number", False)
                ' Nothing converts to 0 for an Int16, which is the value CopyAllItems treats as
                ' "no number issued".
                TempInt16 = Nothing
            End If
        Catch ex As Exception

            If ClientSQLReader IsNot Nothing AndAlso ClientSQLReader.IsClosed = False Then ClientSQLReader.Close()
            ' The transaction is rolled back here too, so a failed call leaves the counter
            ' unchanged.
            clsSQLTran.Rollback()

            LogEvent(0, "DAL", 2460, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving next export ID number ID:" & ProcID.ToString & ".2", ex.Message, ex.StackTrace.ToString, False)
            TempInt16 = Nothing
        End Try

        Return TempInt16
    End Function


    ''' <summary>
    ''' Writes an export definition, inserting a base row first when ExportIDNum is not yet stored.
    ''' It then sets the columns that belong to the export's AttachmentType in a single update.
    ''' Columns not named for that type keep whatever value the row already holds.
    ''' </summary>
    Public Function PutExportObject(ByVal ExportObject As SDL.ExportObject) As Boolean

        Dim ProcID As Int16 = 2471

        Dim ClientSQLReader As SqlDataReader = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Entering proceedure", "")
        Try
            ' This existence check decides between creating the row and only updating it.
            clsSQLCommand1.CommandText = "Select * from Syrotor_ProGrp_Item_Export where ExportIDNum = " & ExportObject.IDNum.ToString

            ClientSQLReader = clsSQLCommand1.ExecuteReader
            ClientSQLReader.Read()

            'if the base record doesn't exist create it
            If ClientSQLReader.HasRows = False Then

                clsSQLCommand1.CommandText = "Insert into Syrotor_ProGrp_Item_Export (ExportIDNum,ItemIDNum) Values(" & ExportObject.IDNum.ToString & "," & ExportObject.ItemIdNum.ToString & ")"

                ' The reader has to be closed before ExecuteNonQuery can run on the same command
                ' and connection.
                ClientSQLReader.Close()
                clsSQLCommand1.ExecuteNonQuery()
            Else
                ' An existing row keeps its stored ItemIDNum, because the update below never sets
                ' that column.
                ClientSQLReader.Close()
            End If

            ' The earlier statements used no parameters; clearing here makes sure only the ones
            ' added below reach the update.
            clsSQLCommand1.Parameters.Clear()

            ' The SET list starts with the fields common to all types, and each matching block
            ' below appends to it. For example, XLS with a constant width gives AttachmentType,
            ' FileName, UseConstantColumnWidth = 1, ConstantColumnWidth, and then the five XLS
            ' layout flags.
            clsSQLCommand1.CommandText = "update Syrotor_ProGrp_Item_Export set " & _
                    "AttachmentType = " & CInt(ExportObject.AttachmentType).ToString & _
                    ", FileName =@FileName"
            clsSQLCommand1.Parameters.AddWithValue("@FileName", If(ExportObject.FileName, ""))

            'Excel
            If ((ExportObject.AttachmentType = SDL.AttachType.XLS) Or (ExportObject.AttachmentType = SDL.AttachType.DOXLS)) Then
                ' Both spreadsheet types share the column width settings; ColumnBasedOn and
                ' SectionNum are only written when the width is not constant.
                If ExportObject.UseConstantWidth = False Then

                    clsSQLCommand1.CommandText &= ",UseConstantColumnWidth = 0" & _
                        ", ColumnBasedOn = " & CInt(ExportObject.ColumnBasedOn).ToString & _
                        ", SectionNum =" & ExportObject.SectionNumber.ToString

                Else

                    clsSQLCommand1.CommandText = clsSQLCommand1.CommandText & ",UseConstantColumnWidth = 1, ConstantColumnWidth =" & ExportObject.ConstantColumnWidth.ToString

                End If
            End If

            ' The layout flags are written only for plain XLS.
            If ExportObject.AttachmentType = SDL.AttachType.XLS Then
                clsSQLCommand1.CommandText &= ", HeaderFooter =" & CInt(ExportObject.HeaderFooter).ToString & _
                    ", PageBreak =" & CInt(ExportObject.PageBreak).ToString & _
                    ", ConvertDates =" & CInt(ExportObject.ConvertDates).ToString & _
                    ", ShowGridLines =" & CInt(ExportObject.ShowGridLines).ToString & _
                    ", TabularFormting =" & CInt(ExportObject.TabularFormating).ToString

            End If
            ' The object-formatting flags are written only for DOXLS, so a DOXLS export never
            ' touches the XLS layout columns.
            If ExportObject.AttachmentType = SDL.AttachType.DOXLS Then

                clsSQLCommand1.CommandText &= ", ExportObjectFormating =" & CInt(ExportObject.ExportObjectFormatting).ToString & _
                    ", ExportImages =" & CInt(ExportObject.ExportImages).ToString & _
                    ", UseWorksheetFunctions =" & CInt(ExportObject.UseWorksheetFunctions).ToString & _
                    ", MaintainRelativeObjectPosition =" & CInt(ExportObject.MaintainRelativeObjectPosition).ToString & _
                    ", MaintainColumnAlignment =" & CInt(ExportObject.MaintainColumnAlignment).ToString & _
                    ", ExportPageHeaderAndPageFooter =" & CInt(ExportObject.ExportPageHeaderAndPageFooter).ToString & _
                    ", SimplifyPageHeaders =" & CInt(ExportObject.SimplifyPageHeaders).ToString & _
                    ", ShowGroupOutlines =" & CInt(ExportObject.ShowGroupOutlines).ToString

            End If

            'Text
            If ExportObject.AttachmentType = SDL.AttachType.CSV Then

                ' Delimiter and Separator go through ToString and are sent as parameters.
                clsSQLCommand1.CommandText &= ", Delimiter = @Delimiter" & _
                                ", Separator =@Separator"
                clsSQLCommand1.Parameters.AddWithValue("@Delimiter", ExportObject.Delimiter.ToString)
                clsSQLCommand1.Parameters.AddWithValue("@Separator", ExportObject.Separator.ToString)
                clsSQLCommand1.CommandText &= ", ExportMode =" & CInt(ExportObject.ExportMode).ToString
                ' The grouping options are only written in Standard mode; in other modes the
                ' stored values are left as they are.
                If ExportObject.ExportMode = SDL.CsvExportMode.Standard Then
                    clsSQLCommand1.CommandText &= ", GroupSectionsOption =" & CInt(ExportObject.GroupSectionsOption).ToString & _
                                ", ReportSectionsOption =" & CInt(ExportObject.ReportSectionsOption).ToString

                End If
            End If

            'PDF
            If ExportObject.AttachmentType = SDL.AttachType.SPDF Then
                ' Passwords and e-mail text are sent as parameters, with Nothing replaced by "".
                ' The yes/no settings are written as the literals 1 or 0.
                clsSQLCommand1.CommandText &= ", SecPDFMasterType =" & CInt(ExportObject.MasterPasswordType).ToString & _
                            ", SecPDFmasterPassword =@SecPDFmasterPassword"
                clsSQLCommand1.Parameters.AddWithValue("@SecPDFmasterPassword", If(ExportObject.MasterPassword, ""))
                If ExportObject.MasterPasswordPreSend = True Then
                    clsSQLCommand1.CommandText &= ", SecPDFPreSendMaster =1"
                Else
                    clsSQLCommand1.CommandText &= ", SecPDFPreSendMaster =0"
                End If

                clsSQLCommand1.CommandText &= ", SecPDFUserType =" & CInt(ExportObject.UserPasswordType).ToString & _
                            ", SecPDFUserPassword =@SecPDFUserPassword"
                clsSQLCommand1.Parameters.AddWithValue("@SecPDFUserPassword", If(ExportObject.UserPassword, ""))
                If ExportObject.UserPasswordPreSend = True Then
                    clsSQLCommand1.CommandText &= ", SecPDFPreSendUser =1"
                Else
                    clsSQLCommand1.CommandText &= ", SecPDFPreSendUser =0"
                End If
                If ExportObject.AllowFill = True Then
                    clsSQLCommand1.CommandText &= ", SecPDFAllowFill =1"
                Else
                    clsSQLCommand1.CommandText &= ", SecPDFAllowFill =0"
                End If

                If ExportObject.AllowModify = True Then
                    clsSQLCommand1.CommandText &= ", SecPDFAllowModify =1"
                Else
                    clsSQLCommand1.CommandText &= ", SecPDFAllowModify =0"
                End If

                If ExportObject.AllowPrint = True Then
                    clsSQLCommand1.CommandText &= ", SecPDFAllowPrint =1"
                Else
                    clsSQLCommand1.CommandText &= ", SecPDFAllowPrint =0"
                End If

                ' The pre-send e-mail fields are written when either password is set to be
                ' pre-sent; otherwise the stored addresses and message stay untouched.
                If ((ExportObject.UserPasswordPreSend) = True Or (ExportObject.MasterPasswordPreSend = True)) = True Then

                    clsSQLCommand1.CommandText &= ", SecPDFTo =@SecPDFTo"
                    clsSQLCommand1.Parameters.AddWithValue("@SecPDFTo", If(ExportObject.PreSendTO, ""))
                    clsSQLCommand1.CommandText &= ", SecPDFCC =@SecPDFCC"
                    clsSQLCommand1.Parameters.AddWithValue("@SecPDFCC", If(ExportObject.PreSendCC, ""))
                    clsSQLCommand1.CommandText &= ", SecPDFBCC =@SecPDFBCC"
                    clsSQLCommand1.Parameters.AddWithValue("@SecPDFBCC", If(ExportObject.PreSendBCC, ""))
                    clsSQLCommand1.CommandText &= ", SecPDFSubject =@SecPDFSubject"
                    clsSQLCommand1.Parameters.AddWithValue("@SecPDFSubject", If(ExportObject.PreSendSubject, ""))
                    clsSQLCommand1.CommandText &= ", SecPDFBody =@SecPDFBody"
                    clsSQLCommand1.Parameters.AddWithValue("@SecPDFBody", If(ExportObject.PreSendBody, ""))
                    clsSQLCommand1.CommandText &= ", SecPDFEmailIDNum = " & ExportObject.PreSendEmailIDNum.ToString

                End If

            End If

            ' The Where clause limits the update to this export's row, which exists by now because
            ' of the insert above.
            clsSQLCommand1.CommandText &= " Where ExportIDNum =" & ExportObject.IDNum.ToString
            clsSQLCommand1.ExecuteNonQuery()

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcID, "Exiting proceedure", "")

            Return True

        Catch ex As Exception

            If ClientSQLReader IsNot Nothing AndAlso ClientSQLReader.IsClosed = False Then ClientSQLReader.Close()
            LogEvent(0, "DAL", ProcID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating export. ID:" & ProcID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False

        Finally
            ' Clearing in Finally keeps the parameters of this export off the shared command for
            ' the next statement.
            clsSQLCommand1.Parameters.Clear()
        End Try


    End Function
#End Region

End Class
