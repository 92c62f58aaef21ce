' Reads and writes the mass-distribution log, a job's additional files and its items in SQL
' Server, through the shared clsSQLCommand1 command and clsSQLConn1 connection of the partial DAL
' class. Methods that use the shared command overwrite its text before running it. Those that bind
' parameters clear them before and after, so the next user of the command starts with an empty
' list. Errors are caught and passed to LogEvent, and several methods also raise ErrorHasHappened.
' Callers get False, Nothing or 0 instead of an exception.
Imports System.Data.SqlClient

Partial Public Class DAL

    ''' <summary>
    ''' Stamps the completion time and status on the mass-log row for one job, process date and
    ''' field. The field value comes from matching CompletionField1 against Variable1 to Variable10
    ''' in order and taking the paired CurrVariable, so the first match wins. An UPDATE that matches
    ''' no row is not an error, so the method still returns True; any exception gives False.
    ''' </summary>
    Public Function LogMassCompletedEvent(ByVal jobDate As String, ByVal MassObject As SDL.MassDistributionOptions, ByVal JobIdNum As Short) As Boolean

        Try

            Dim UpdateValue As String
            UpdateValue = Nothing

            ' Example: if CompletionField1 equals Variable3 and neither Variable1 nor Variable2,
            ' UpdateValue is CurrVariable3. If none match, UpdateValue stays Nothing, and the
            ' Field parameter becomes an empty string, which matches only rows whose Field is
            ' empty.
            If MassObject.CompletionField1 = MassObject.Variable1 Then
                UpdateValue = MassObject.CurrVariable1
            ElseIf MassObject.CompletionField1 = MassObject.Variable2 Then
                UpdateValue = MassObject.CurrVariable2
            ElseIf MassObject.CompletionField1 = MassObject.Variable3 Then
                UpdateValue = MassObject.CurrVariable3
            ElseIf MassObject.CompletionField1 = MassObject.Variable4 Then
                UpdateValue = MassObject.CurrVariable4
            ElseIf MassObject.CompletionField1 = MassObject.Variable5 Then
                UpdateValue = MassObject.CurrVariable5
            ElseIf MassObject.CompletionField1 = MassObject.Variable6 Then
                UpdateValue = MassObject.CurrVariable6
            ElseIf MassObject.CompletionField1 = MassObject.Variable7 Then
                UpdateValue = MassObject.CurrVariable7
            ElseIf MassObject.CompletionField1 = MassObject.Variable8 Then
                UpdateValue = MassObject.CurrVariable8
            ElseIf MassObject.CompletionField1 = MassObject.Variable9 Then
                UpdateValue = MassObject.CurrVariable9
            ElseIf MassObject.CompletionField1 = MassObject.Variable10 Then
                UpdateValue = MassObject.CurrVariable10
            End If

            ' The completion time is passed as a date parameter, so no culture-specific text is parsed.
            clsSQLCommand1.CommandText = "UPDATE Syrotor_ProGrp_Job_MassLog Set CompleteDateTime =@CompleteDateTime,Status =@Status WHERE JobIdNum =" + JobIdNum.ToString + " and ProcessDate =@ProcessDate and Field =@Field"
            ' Clearing first means only the four parameters below are sent with this statement,
            ' whatever an earlier method left on the shared command.
            clsSQLCommand1.Parameters.Clear()
            ' Now is the local clock of this machine, not the database server's clock.
            clsSQLCommand1.Parameters.AddWithValue("@CompleteDateTime", Now)
            ' If(x, "") turns a Nothing status into an empty string, because a parameter whose
            ' value is Nothing counts as not supplied and the statement would fail.
            clsSQLCommand1.Parameters.AddWithValue("@Status", If(MassObject.CompletionValue2, ""))
            clsSQLCommand1.Parameters.AddWithValue("@ProcessDate", If(jobDate, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Field", If(UpdateValue, ""))
            clsSQLCommand1.ExecuteNonQuery()
            ' Clearing again leaves the shared command without parameters for whichever method
            ' runs next.
            clsSQLCommand1.Parameters.Clear()
            Return True

        Catch ex As Exception
            LogEvent(0, "DAL", 0, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Works the same way as LogMassCompletedEvent, with the same field lookup and True/False
    ''' results. It writes FailedDateTime instead, and it takes the status from CompletionValue3
    ''' rather than CompletionValue2.
    ''' </summary>
    Public Function LogMassFailedEvent(ByVal jobDate As String, ByVal MassObject As SDL.MassDistributionOptions, ByVal JobIdNum As Short) As Boolean
        Try
            Dim UpdateValue As String
            UpdateValue = Nothing

            If MassObject.CompletionField1 = MassObject.Variable1 Then
                UpdateValue = MassObject.CurrVariable1
            ElseIf MassObject.CompletionField1 = MassObject.Variable2 Then
                UpdateValue = MassObject.CurrVariable2
            ElseIf MassObject.CompletionField1 = MassObject.Variable3 Then
                UpdateValue = MassObject.CurrVariable3
            ElseIf MassObject.CompletionField1 = MassObject.Variable4 Then
                UpdateValue = MassObject.CurrVariable4
            ElseIf MassObject.CompletionField1 = MassObject.Variable5 Then
                UpdateValue = MassObject.CurrVariable5
            ElseIf MassObject.CompletionField1 = MassObject.Variable6 Then
                UpdateValue = MassObject.CurrVariable6
            ElseIf MassObject.CompletionField1 = MassObject.Variable7 Then
                UpdateValue = MassObject.CurrVariable7
            ElseIf MassObject.CompletionField1 = MassObject.Variable8 Then
                UpdateValue = MassObject.CurrVariable8
            ElseIf MassObject.CompletionField1 = MassObject.Variable9 Then
                UpdateValue = MassObject.CurrVariable9
            ElseIf MassObject.CompletionField1 = MassObject.Variable10 Then
                UpdateValue = MassObject.CurrVariable10
            End If
            ' JobIdNum is placed into the text, while the date, status, process date and field go
            ' as parameters.
            clsSQLCommand1.CommandText = "UPDATE Syrotor_ProGrp_Job_MassLog Set FailedDateTime =@FailedDateTime,Status =@Status WHERE JobIdNum =" + JobIdNum.ToString + " and ProcessDate =@ProcessDate and Field =@Field"
            clsSQLCommand1.Parameters.Clear()
            clsSQLCommand1.Parameters.AddWithValue("@FailedDateTime", Now)
            clsSQLCommand1.Parameters.AddWithValue("@Status", If(MassObject.CompletionValue3, ""))
            clsSQLCommand1.Parameters.AddWithValue("@ProcessDate", If(jobDate, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Field", If(UpdateValue, ""))
            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.Parameters.Clear()
            Return True

        Catch ex As Exception
            LogEvent(0, "DAL", 0, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes every mass-log row of the job. The catch has no Return, so an error ends with the
    ''' function's default False. The Finally writes the exit entry on both the success path and the
    ''' error path.
    ''' </summary>
    Public Function DeleteMassLog(ByVal JobIDNum As Short) As Boolean
        ' Passed as the procedure argument of each LogEvent call in this method.
        Dim intAssignedProcId As Short = 2445

        ' Entry and exit entries are written only when DebugLevel is at least SystemLogLevel.OMG.
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Entering proceedure", "")

        Try
            clsSQLCommand1.CommandText = "DELETE FROM Syrotor_ProGrp_Job_MassLog WHERE JobIdNum =" + JobIDNum.ToString
            clsSQLCommand1.ExecuteNonQuery()

            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", intAssignedProcId, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Exiting proceedure", "")
        End Try
    End Function

    ''' <summary>
    ''' Reads the job's additional files into an array, one element per row of the join with the
    ''' enabled/disabled lookup. A file whose AllFiles value has no lookup row is dropped by the
    ''' join. With no rows the result is Nothing rather than an empty array. An error also returns
    ''' Nothing, so the result alone does not separate the two cases.
    ''' </summary>
    Public Function GetAllAdditionalFilesObject(ByVal JobIDNum As Short) As SDL.AdditionalFiles()
        Dim intAssignedProcId As Short = 2446

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Entering proceedure", "")

        Dim dtrJobInfo As SqlDataReader = Nothing

        Try
            Dim JobViewObjects As SDL.AdditionalFiles() = Nothing

            clsSQLCommand1.CommandText = "Select Syrotor_ProGrp_Job_AddFiles.AddIDnum, Syrotor_ProGrp_Job_AddFiles.Path, Syrotor_Lookup_ScheduleEnabled.Description as [All Files] FROM Syrotor_ProGrp_Job_AddFiles  , Syrotor_Lookup_ScheduleEnabled WHERE Syrotor_Lookup_ScheduleEnabled.Value =  Syrotor_ProGrp_Job_AddFiles.AllFiles and Syrotor_ProGrp_Job_AddFiles.JobIDNum = " + JobIDNum.ToString

            dtrJobInfo = clsSQLCommand1.ExecuteReader()

            ' Read returns False after the last row, which ends the loop.
            Do Until dtrJobInfo.Read = False
                ' The array grows by one slot per row. The first row creates index 0, and each
                ' later row copies into one more slot, so three rows give indexes 0, 1 and 2.
                ' UBound always points at the element being filled.
                If JobViewObjects Is Nothing Then
                    ReDim JobViewObjects(0)
                Else
                    ReDim Preserve JobViewObjects(UBound(JobViewObjects) + 1)
                End If
                JobViewObjects(UBound(JobViewObjects)).Path = dtrJobInfo.Item("Path")
                ' The lookup's Description text decides the enum. Any text other than exactly
                ' "Disabled" or "Enabled" leaves AllFiles at its default value.
                If dtrJobInfo.Item("All Files") = "Disabled" Then
                    JobViewObjects(UBound(JobViewObjects)).AllFiles = SDL.EnabledDisabled.Disabled
                ElseIf dtrJobInfo.Item("All Files") = "Enabled" Then
                    JobViewObjects(UBound(JobViewObjects)).AllFiles = SDL.EnabledDisabled.Enabled
                End If
                ' AddIDNum is the key that DeleteAdditionalFile deletes by.
                JobViewObjects(UBound(JobViewObjects)).IDNum = CShort(dtrJobInfo.Item("AddIDNum"))
            Loop

            ' An open reader blocks other commands on the same connection unless MARS is enabled,
            ' so it is closed before returning.
            dtrJobInfo.Close()


            Return JobViewObjects

        Catch ex As Exception
            ' The reader is Nothing if ExecuteReader itself failed, and already closed if the
            ' error came after the loop, hence both checks.
            If dtrJobInfo IsNot Nothing AndAlso Not dtrJobInfo.IsClosed Then dtrJobInfo.Close()
            LogEvent(0, "DAL", intAssignedProcId, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            Return Nothing
        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Exiting proceedure", "")
        End Try
    End Function

    ''' <summary>
    ''' Returns the same join as GetAllAdditionalFilesObject, but as a DataSet table named
    ''' Syrotor_ProGrp_Job_AddFiles with columns AddIDnum, Path and All Files. It uses its own
    ''' SqlDataAdapter on clsSQLConn1 rather than the shared command. Fill opens the connection if
    ''' it is closed and leaves it as it found it.
    ''' </summary>
    Public Function GetAllAdditionalFiles(ByVal JobIDNum As Short) As DataSet
        Dim intAssignedProcId As Short = 2447

        Dim dadJobView As SqlDataAdapter = Nothing
        Dim ddsJobView As DataSet = Nothing

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Entering proceedure", "")

        Try
            dadJobView = New SqlDataAdapter("Select Syrotor_ProGrp_Job_AddFiles.AddIDnum, Syrotor_ProGrp_Job_AddFiles.Path, Syrotor_Lookup_ScheduleEnabled.Description as [All Files] FROM Syrotor_ProGrp_Job_AddFiles  , Syrotor_Lookup_ScheduleEnabled WHERE Syrotor_Lookup_ScheduleEnabled.Value =  Syrotor_ProGrp_Job_AddFiles.AllFiles and Syrotor_ProGrp_Job_AddFiles.JobIDNum = " + JobIDNum.ToString, clsSQLConn1)
            ddsJobView = New DataSet
            dadJobView.Fill(ddsJobView, "Syrotor_ProGrp_Job_AddFiles")
            ' The exit entry is logged only on success; the catch path logs the error instead.
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Exiting proceedure", "")
            Return ddsJobView
        Catch ex As Exception
            dadJobView.Dispose()
            ddsJobView.Dispose()
            LogEvent(0, "DAL", intAssignedProcId, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            ' Unlike GetAllAdditionalFilesObject, a failure here also raises ErrorHasHappened,
            ' with the procedure number in its title.
            RaiseEvent ErrorHasHappened("Error retrieving Additional Files:" + intAssignedProcId.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Inserts one additional-file row. JobIDNum and AllFiles go into the SQL text through
    ''' ToString, while Path is a parameter, so a Nothing path is stored as an empty string. The new
    ''' AddIDNum is not read back.
    ''' </summary>
    Public Function PutAdditionalFile(ByVal FileInfo As SDL.AdditionalFiles) As Boolean
        Dim intAssignedProcId As Short = 2420

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Entering proceedure", "")

        Try
            clsSQLCommand1.CommandText = "Insert into Syrotor_ProGrp_Job_AddFiles (JobIDNum, Path, AllFiles ) Values (" + FileInfo.JobIDNum.ToString + ",@Path," + FileInfo.AllFiles.ToString + ")"
            clsSQLCommand1.Parameters.Clear()
            clsSQLCommand1.Parameters.AddWithValue("@Path", If(FileInfo.Path, ""))
            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.Parameters.Clear()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Exiting proceedure", "")
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", intAssignedProcId, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating job / mass distribution. ID:" + intAssignedProcId.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes one additional file by its AddIDNum key. True only means the statement ran, so an ID
    ''' that does not exist also returns True.
    ''' </summary>
    Public Function DeleteAdditionalFile(ByVal IDNum As Short) As Boolean
        Dim intAssignedProcId As Short = 2449

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Entering proceedure", "")


        Try
            clsSQLCommand1.CommandText = "Delete From Syrotor_ProGrp_Job_AddFiles Where AddIDNum = " + IDNum.ToString
            clsSQLCommand1.ExecuteNonQuery()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Exiting proceedure", "")
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", intAssignedProcId, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error deleting Additional file :" + intAssignedProcId.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function

    '*****************************************Available Items Procedures*************************************

    Public Function GetAllItems(ByVal JobIDNum As Short) As DataSet
        ' Loads the job's items as a DataSet table named Syrotor_ProGrp_Item, with the key aliased
        ' as [ID No]. On error it disposes its objects, logs, raises ErrorHasHappened and returns
        ' Nothing.
        Dim intAssignedProcId As Short = 2450

        Dim dadJobView As SqlDataAdapter = Nothing
        Dim ddsJobView As DataSet = Nothing

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Entering proceedure", "")

        Try
            dadJobView = New SqlDataAdapter("Select Syrotor_ProGrp_Item.ItemIDNum as [ID No], Syrotor_ProGrp_Item.Name, Syrotor_ProGrp_Item.Description FROM Syrotor_ProGrp_Item where JobIDNum =" + JobIDNum.ToString.Trim, clsSQLConn1)
            ddsJobView = New DataSet
            dadJobView.Fill(ddsJobView, "Syrotor_ProGrp_Item")
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Exiting proceedure", "")
            Return ddsJobView
        Catch ex As Exception
            dadJobView.Dispose()
            ddsJobView.Dispose()
            LogEvent(0, "DAL", intAssignedProcId, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving Items ID:" + intAssignedProcId.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing

        End Try
    End Function

    ''' <summary>
    ''' Allocates the next item number from the counter in Syrotor_Config inside a Serializable
    ''' transaction. This makes the read, the increment and the re-read see one consistent value,
    ''' and other sessions wait rather than take the same number.
    ''' </summary>
    Public Function GetNextJobItemNumber() As Short
        Dim intAssignedProcId As Short = 2451

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Entering proceedure", "")

        Dim dtrConfig As SqlDataReader = Nothing
        Dim currentItemNumber As Short
        Dim newItemNumber As Short

        ' The transaction begins outside the Try, so a failure to begin it reaches the caller. The
        ' command must be enlisted because SqlClient rejects commands on a connection with a
        ' pending local transaction unless Transaction is set.
        Dim transaction As System.Data.SqlClient.SqlTransaction = clsSQLConn1.BeginTransaction(System.Data.IsolationLevel.Serializable)
        clsSQLCommand1.Transaction = transaction

        Try

            clsSQLCommand1.CommandText = "Select NextItemIDNum from Syrotor_Config"
            dtrConfig = clsSQLCommand1.ExecuteReader

            ' Read's result is not checked. With no config row, the Item access throws and the
            ' catch rolls back.
            dtrConfig.Read()
            currentItemNumber = dtrConfig.Item("NextItemIDNum")
            dtrConfig.Close()

            ' Every row of Syrotor_Config is incremented. The reads take the first row only.
            clsSQLCommand1.CommandText = "update Syrotor_Config set NextItemIDNum = NextItemIDNum + 1"
            clsSQLCommand1.ExecuteNonQuery()

            clsSQLCommand1.CommandText = "Select NextItemIDNum from Syrotor_Config"
            dtrConfig = clsSQLCommand1.ExecuteReader

            dtrConfig.Read()

            newItemNumber = dtrConfig.Item("NextItemIDNum")
            dtrConfig.Close()

            ' Example: if the first read gives 41 and the second gives 42, the transaction commits
            ' and 42 is returned. Any other second value rolls back the increment.
            If newItemNumber = currentItemNumber + 1 Then
                transaction.Commit()
                If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Exiting proceedure", "")
                Return newItemNumber
            Else
                transaction.Rollback()
                LogEvent(0, "DAL", 2451, "Error in proceedure: Miss match number", "")
                RaiseEvent ErrorHasHappened("Error retrieving next Item ID number ID:" + intAssignedProcId.ToString + ".1", "", "miss match number", False)
                ' Nothing converted to Short is 0, so a mismatch returns 0, as the catch path
                ' does.
                Return Nothing

            End If

        Catch ex As Exception
            If dtrConfig IsNot Nothing AndAlso Not dtrConfig.IsClosed Then dtrConfig.Close()
            ' Rolling back undoes the increment, so a failed call uses up no number.
            transaction.Rollback()
            LogEvent(0, "DAL", 2451, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving next job ID number ID:" + intAssignedProcId.ToString + ".2", ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Saves an item in two steps. If no row exists for the ID, it first inserts one holding only
    ''' ItemIDNum and JobIDNum. It then updates the other columns with one UPDATE built piece by
    ''' piece. An existing row keeps its JobIDNum, because the UPDATE never sets it.
    ''' </summary>
    Public Function PutItemobject(ByVal ItemInfo As SDL.ItemDetail) As Boolean
        Dim intAssignedProcId As Short = 2452

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Entering proceedure", "")

        Dim dtrJobInfo As SqlDataReader = Nothing

        Try
            clsSQLCommand1.CommandText = "Select * from Syrotor_ProGrp_Item where ItemIDNum = " + ItemInfo.IDNum.ToString
            dtrJobInfo = clsSQLCommand1.ExecuteReader
            ' HasRows is read while the reader is open. The reader is closed in both branches
            ' before any further command runs on the shared connection.
            If dtrJobInfo.HasRows = False Then
                clsSQLCommand1.CommandText = "Insert into Syrotor_ProGrp_Item (ItemIDNum,JobIDNum) Values(" + ItemInfo.IDNum.ToString + "," + ItemInfo.JobIDNum.ToString + ")"
                dtrJobInfo.Close()
                clsSQLCommand1.ExecuteNonQuery()
            Else
                dtrJobInfo.Close()
            End If

            clsSQLCommand1.Parameters.Clear()
            clsSQLCommand1.CommandText = "update Syrotor_ProGrp_Item set "
            ' RptIDNum is written only when it is positive, so 0 or a negative value keeps the
            ' stored report ID. Example: 7 adds "RptIDNum =7," ahead of " Name =".
            If ItemInfo.RptIDNum > 0 Then
                clsSQLCommand1.CommandText += "RptIDNum =" + ItemInfo.RptIDNum.ToString + ","
            End If

            ' Numbers, and enum values through CInt, go into the text directly, while strings go
            ' as parameters. The text ends with a space, so the following ", Import..." or "Where"
            ' piece is separated from it.
            clsSQLCommand1.CommandText += " Name =@Name,Description =@Description,NoRecordExport =" + ItemInfo.NoRecordsExport.ToString + ",LastProcessTime =" + ItemInfo.LastProcessTime.ToString + ",TotalProcessTime =" + ItemInfo.TotalProcessTime.ToString + ",NumberOfRuns =" + ItemInfo.TotalRuns.ToString + ",EncryptAttachments =" + CInt(ItemInfo.Encrypt).ToString + ",PasswordType =" + CInt(ItemInfo.PasswordType).ToString + ",Password =@Password,AttachmentType =" + CInt(ItemInfo.AttachmentType).ToString + ",ErrorType =" + CInt(ItemInfo.ErrorMode.ErrorType).ToString + ",ErrorPause =" + ItemInfo.ErrorMode.ErrorPause.ToString + ",ErrorRetry =" + ItemInfo.ErrorMode.ErrorRetry.ToString + ", ImportType =" + CInt(ItemInfo.ImportType).ToString + " "
            clsSQLCommand1.Parameters.AddWithValue("@Name", If(ItemInfo.Name, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Description", If(ItemInfo.Description, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Password", If(ItemInfo.Password, ""))


            ' Import columns are written only for ImportDynamic. For any other import type, the
            ' stored connection and filter values stay as they were.
            If ItemInfo.ImportType = SDL.ParmImportType.ImportDynamic Then
                clsSQLCommand1.CommandText += ", ImportDSN =@ImportDSN, ImportUID =@ImportUID, ImportPassword =@ImportPassword, ImportTable =@ImportTable, ImportField =@ImportField, ImportSelectField =@ImportSelectField, ImportSelectCondition =@ImportSelectCondition, ImportSelectFilter =@ImportSelectFilter "
                ' SqlClient binds parameters by name, so adding them in a different order from the
                ' SET list does not matter.
                clsSQLCommand1.Parameters.AddWithValue("@ImportSelectFilter", If(ItemInfo.ImportFilter, ""))
                clsSQLCommand1.Parameters.AddWithValue("@ImportDSN", If(ItemInfo.ImportDSNName, ""))
                clsSQLCommand1.Parameters.AddWithValue("@ImportUID", If(ItemInfo.ImportUserName, ""))
                ' The import password is stored as EncryptData's result under GlobalCypherKey. The
                ' empty-string fallback applies to what EncryptData returns.
                clsSQLCommand1.Parameters.AddWithValue("@ImportPassword", If(EncryptData(ItemInfo.ImportPassword, clsCurrentSoftwareSettings.GlobalCypherKey), ""))
                clsSQLCommand1.Parameters.AddWithValue("@ImportTable", If(ItemInfo.ImportTable, ""))
                clsSQLCommand1.Parameters.AddWithValue("@ImportField", If(ItemInfo.ImportField, ""))
                clsSQLCommand1.Parameters.AddWithValue("@ImportSelectField", If(ItemInfo.ImportFilterField, ""))
                clsSQLCommand1.Parameters.AddWithValue("@ImportSelectCondition", If(ItemInfo.ImportFilterCondition, ""))
            End If

            ' The WHERE uses the same ItemIDNum as the row found or inserted above.
            clsSQLCommand1.CommandText += "Where ItemIDNum =" + ItemInfo.IDNum.ToString
            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.Parameters.Clear()

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", intAssignedProcId, "Exiting proceedure", "")
            Return True
        Catch ex As Exception
            ' Closes the reader if the error happened between ExecuteReader and either of the
            ' closes above.
            If dtrJobInfo IsNot Nothing AndAlso Not dtrJobInfo.IsClosed Then dtrJobInfo.Close()
            LogEvent(0, "DAL", intAssignedProcId, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating job. ID:" + intAssignedProcId.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function
End Class
