' Stores and maintains job ordering and mass distribution settings for process groups in SQL
' Server, all through the shared clsSQLCommand1. Jobs are ordered by SeqNum values spaced 10
' apart: AddJobSeqNumbers hands out those values, and MoveJobUp and MoveJobDown swap neighbours
' using a temporary value of SeqNum + 1. PutMassDistribution and GetMassDistribution write and
' read one Syrotor_ProGrp_Job_Mass row per job, encrypting the password on save and decrypting it
' on load. LogMassStartEvent adds a row to Syrotor_ProGrp_Job_MassLog when a run starts. Each
' routine logs entry at High debug level and, except the start logger, reports failures through
' LogEvent and ErrorHasHappened.
Imports System.Data.SqlClient
Imports SDL

Partial Public Class DAL
    'Error Event handler

    'SQL command
    'Encryption Password
    'SoftwareSettings

#Region "Update methods"

    ''' <summary>
    ''' Moves a job to a new process group. No need to add jobDetail
    ''' </summary>
    ''' <param name="JobIDNum">Job ID</param>
    ''' <param name="NewProcessGroup">New Process group</param>
    ''' <returns>True if successful</returns>
    ''' <remarks></remarks>
    Public Function MoveJobDetail(ByVal JobIDNum As Short, ByVal NewProcessGroup As Short) As Boolean
        ' ID is the routine code passed to LogEvent and put into the error text. MoveJobDetail and
        ' AddJobSeqNumbers both use 2410.
        Dim ID As Short = 2410
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", ID, "Entering proceedure", "")

        Try

            ' Every row with this JobIdNum gets the new group. SeqNum is not touched, so the job
            ' keeps the sequence number it had in its old group.
            clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Job set " & _
            "ProGrpIDNum = " & NewProcessGroup.ToString.Trim & "  " & _
            "Where JobIdNum = " & JobIDNum.ToString.Trim
            clsSQLCommand1.ExecuteNonQuery()
            ' Returns True whenever the statement runs, even if no row matched the job.
            Return True

        Catch ex As Exception
            LogEvent(0, "DAL", ID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            ' The message carries the routine code in ID, not the job number.
            RaiseEvent ErrorHasHappened("Error moving job ID:" & ID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Gives every job in the group that has no SeqNum a value 10 above the current highest, in the
    ''' order the reader returns them. A group with no rows is left alone and still returns True.
    ''' </summary>
    Private Function AddJobSeqNumbers(ByVal ProGrpIDNum As Single) As Boolean
        Dim ID As Short = 2410
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", ID, "Entering proceedure", "")

        ' Declared outside the Try so the Catch block can close a reader that is still open.
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Dim MaxSeqNum As Single
        Dim JobIDArray() As Single
        Try
            'First see if any job numbers have been ran yet, if not find had many free numbers we have first.
            clsSQLCommand1.CommandText = "Select * FROM Syrotor_ProGrp_Job where ProGrpIDNum =" & ProGrpIDNum.ToString.Trim
            myReader = clsSQLCommand1.ExecuteReader
            myReader.Read()
            ' Only checks whether the group has any rows at all; the row just read is not used.
            If myReader.HasRows Then
                'There are rows so close and resume updating
                myReader.Close()
                clsSQLCommand1.CommandText = "Select max(seqnum) as maxseq FROM Syrotor_ProGrp_Job where ProGrpIDNum =" & ProGrpIDNum.ToString.Trim
                myReader = clsSQLCommand1.ExecuteReader
                myReader.Read()
                ' MAX over a group whose SeqNum values are all null returns DBNull, so numbering
                ' then starts from 0 and the first job gets 10.
                MaxSeqNum = 0
                'Of some job Numbers have been set, 
                If Not IsDBNull(myReader("MaxSeq")) Then
                    MaxSeqNum = CSng(myReader("MaxSeq"))
                Else
                    MaxSeqNum = 0
                End If
                myReader.Close()
                'Now find job numbers that are not set.

                clsSQLCommand1.CommandText = "Select * FROM Syrotor_ProGrp_Job where SeqNum is null and ProGrpIDNum =" & ProGrpIDNum.ToString.Trim
                ' Job IDs are buffered into an array here because the updates below cannot run on
                ' this connection while the reader is open.
                myReader = clsSQLCommand1.ExecuteReader
                If myReader.HasRows Then
                    Dim LoopJobIDNum As Single
                    Do While myReader.Read
                        If JobIDArray Is Nothing Then
                            ReDim Preserve JobIDArray(0)
                        Else
                            ' JobIDArray.Count is the current length, so ReDim to that upper bound
                            ' adds one slot, and the new slot is Count - 1 on the next line.
                            ReDim Preserve JobIDArray(JobIDArray.Count)
                        End If
                        JobIDArray(JobIDArray.Count - 1) = CSng(myReader("JobIDNum"))

                    Loop
                    ' Closed before the updates so the shared command and connection are free for
                    ' ExecuteNonQuery.
                    myReader.Close()
                    'Now loop through the jobs and add a seqnum
                    For Each LoopJobIDNum In JobIDArray
                        ' Example: with a current maximum of 30 and unnumbered jobs 7 then 9, job
                        ' 7 gets 40 and job 9 gets 50.
                        clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Job set SeqNum =" & (MaxSeqNum + 10).ToString & " where JobIDNum=" & LoopJobIDNum.ToString
                        clsSQLCommand1.ExecuteNonQuery()
                        MaxSeqNum = MaxSeqNum + 10
                    Next
                Else
                    myReader.Close()
                End If

            Else
                'There are no Rows so exit
                myReader.Close()
            End If
            ' Also reached when the group has no rows or has no unnumbered jobs.
            Return True
        Catch ex As Exception
            ' The Catch has no Return, so the function gives the Boolean default, False, after
            ' reporting the error.
            If myReader IsNot Nothing Then
                If myReader.IsClosed = False Then myReader.Close()
            End If
            LogEvent(0, "DAL", ID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error finding Seq numbers. ID:" & ID.ToString, ex.Message, ex.StackTrace.ToString, False)
        End Try
    End Function

    ''' <summary>
    ''' Increases the seq num to move a job in a process group up one
    ''' </summary>
    ''' <param name="ProGrpIDNum"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MoveJobUp(ByVal SeqNum As Integer, ByVal ProGrpIDNum As Integer) As Boolean
        ' Moves the job at SeqNum one place earlier by swapping it with the job at SeqNum - 10. A
        ' temporary value of SeqNum + 1 is used, which works only while that value is free, as it
        ' is under the 10-step spacing.
        Dim ID As Short = 2416
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", ID, "Entering proceedure", "")

        Try
            'First Move Up the seqNum
            clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Job set " & _
                   "SeqNum = SeqNum +1 where SeqNum = " & SeqNum.ToString & " and ProGrpIDNum = " & ProGrpIDNum.ToString
            ' Step 1 of the swap. Example with SeqNum 30: the moving job goes from 30 to 31, which
            ' frees 30.
            clsSQLCommand1.ExecuteNonQuery()

            clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Job set " & _
                    "SeqNum = " & SeqNum.ToString & " Where SeqNum = " & (SeqNum - 10).ToString & _
                    " and ProGrpIDNum = " & ProGrpIDNum.ToString
            ' Step 2: the job at 20 takes 30. If no job sits at 20, nothing changes here.
            clsSQLCommand1.ExecuteNonQuery()

            clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Job set " & _
                    "SeqNum =" & (SeqNum - 10).ToString & " where SeqNum = " & (SeqNum + 1).ToString & _
                    " and ProGrpIDNum = " & ProGrpIDNum.ToString
            ' Step 3: the parked job goes from 31 to 20. This finishes the swap, and it still
            ' moves the job to 20 when step 2 found no neighbour.
            clsSQLCommand1.ExecuteNonQuery()
            ' True means the three statements ran, not that a swap happened. They are not in a
            ' transaction, so a failure partway through leaves the job parked at SeqNum + 1.
            Return True

        Catch ex As Exception
            LogEvent(0, "DAL", ID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error moving job SeqNum:" & ID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        Finally
            ' Runs on both the success path and the error path.
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", ID, "Exiting proceedure", "")
        End Try
    End Function
    ''' <summary>
    ''' Increases the seq num to move a job in a process group down one
    ''' </summary>
    ''' <param name="ProGrpIDNum"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MoveJobDown(ByVal SeqNum As Integer, ByVal ProGrpIDNum As Integer) As Boolean
        ' Mirror of MoveJobUp: swaps the job at SeqNum with the one at SeqNum + 10. It parks the
        ' job at SeqNum + 1 in the same way.
        Dim ID As Short = 2417
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", ID, "Entering proceedure", "")

        Try
            'First Move Up the seqNum
            clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Job set " & _
                   "SeqNum = SeqNum +1 where SeqNum = " & SeqNum.ToString & " and ProGrpIDNum = " & ProGrpIDNum.ToString
            ' Example with SeqNum 30: the moving job goes from 30 to 31.
            clsSQLCommand1.ExecuteNonQuery()

            clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Job set " & _
                    "SeqNum = " & SeqNum.ToString & " Where SeqNum = " & (SeqNum + 10).ToString & _
                    " and ProGrpIDNum = " & ProGrpIDNum.ToString
            ' The job at 40 moves down to 30. Nothing happens if 40 is empty.
            clsSQLCommand1.ExecuteNonQuery()

            clsSQLCommand1.CommandText = "Update Syrotor_ProGrp_Job set " & _
                    "SeqNum =" & (SeqNum + 10).ToString & " where SeqNum = " & (SeqNum + 1).ToString & _
                    " and ProGrpIDNum = " & ProGrpIDNum.ToString
            ' The parked job goes from 31 to 40, its new later place.
            clsSQLCommand1.ExecuteNonQuery()
            Return True

        Catch ex As Exception
            LogEvent(0, "DAL", ID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error moving job SeqNum:" & ID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", ID, "Exiting proceedure", "")
        End Try
    End Function


#End Region

#Region "Put methods"

    ''' <summary>
    ''' Saves a instance of mass distribution Options
    ''' </summary>
    ''' <param name="MassObject">instance of mass distribution Options</param>
    ''' <returns>True if successful</returns>
    ''' <remarks></remarks>
    Public Function PutMassDistribution(ByVal MassObject As SDL.MassDistributionOptions) As Boolean
        ' Replaces the job's mass distribution row: the old row is deleted and a new one inserted,
        ' with the columns chosen by SQLmode.
        Dim ID As Short = 2420
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", ID, "Entering proceedure", "")

        ' The delete and the insert run in one transaction, so a failed insert keeps the old row.
        Dim MassTransaction As SqlTransaction = clsSQLConn1.BeginTransaction()
        ' SqlClient requires a command on a connection with a pending local transaction to be
        ' enlisted in it, so this must be set before any statement runs.
        clsSQLCommand1.Transaction = MassTransaction
        Try
            'First delete old values
            clsSQLCommand1.CommandText = "Delete From Syrotor_ProGrp_Job_Mass Where JobIDNum = " & MassObject.IDNum.ToString
            ' Deleting by JobIDNum means a job keeps at most one row, provided inserts come only
            ' through here.
            clsSQLCommand1.ExecuteNonQuery()

            ' Clears parameters left by earlier use of the shared command before this call's
            ' parameters are added.
            clsSQLCommand1.Parameters.Clear()
            ' If(x, "") turns a Nothing property into an empty string, so no parameter is sent
            ' without a value.
            clsSQLCommand1.Parameters.AddWithValue("@DSNName", If(MassObject.DSNName, ""))
            clsSQLCommand1.Parameters.AddWithValue("@UserID", If(MassObject.UserID, ""))
            ' Password.Trim is called before the null check, so a Nothing password throws. That
            ' lands in the Catch, which rolls back and returns False.
            clsSQLCommand1.Parameters.AddWithValue("@Password", If(EncryptData(MassObject.Password.Trim, clsPrivatePassWD), ""))
            clsSQLCommand1.Parameters.AddWithValue("@Variable1", If(MassObject.Variable1, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Variable2", If(MassObject.Variable2, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Variable3", If(MassObject.Variable3, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Variable4", If(MassObject.Variable4, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Variable5", If(MassObject.Variable5, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Variable6", If(MassObject.Variable6, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Variable7", If(MassObject.Variable7, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Variable8", If(MassObject.Variable8, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Variable9", If(MassObject.Variable9, ""))
            clsSQLCommand1.Parameters.AddWithValue("@Variable10", If(MassObject.Variable10, ""))
            clsSQLCommand1.Parameters.AddWithValue("@CompletionField1", If(MassObject.CompletionField1, ""))
            clsSQLCommand1.Parameters.AddWithValue("@CompletionValue1", If(MassObject.CompletionValue1, ""))
            clsSQLCommand1.Parameters.AddWithValue("@CompletionValue2", If(MassObject.CompletionValue2, ""))
            clsSQLCommand1.Parameters.AddWithValue("@CompletionValue3", If(MassObject.CompletionValue3, ""))

            ' AutoSQL stores the four record selection groups. Any other mode uses the shorter
            ' insert below and writes an empty SelectedTableName.
            If MassObject.SQLmode = SDL.SQLMode.AutoSQL Then
                'Save auto mass distribution info
                clsSQLCommand1.CommandText = "Insert into Syrotor_ProGrp_Job_Mass " & _
                    "(JobIDNum, SQLMode, DSNName, UserID, Password, SelectedTableName, SQLText, " & _
                    "RecordSelect1, Oper1, RecordValue1, Link1, " & _
                    "RecordSelect2, Oper2, RecordValue2, Link2, " & _
                    "RecordSelect3, Oper3, RecordValue3, Link3, " & _
                    "RecordSelect4, Oper4, RecordValue4, " & _
                    "Variable1, Variable2, Variable3, Variable4, Variable5, Variable6, Variable7, Variable8, Variable9, Variable10, " & _
                    "EnableLogging, CompletionField1, CompletionValue1, CompletionValue2, CompletionValue3 " & _
                    ") Values (" & MassObject.IDNum.ToString & "," & CInt(MassObject.SQLmode).ToString.Trim & ",@DSNName,@UserID,@Password," & _
                    "@SelectedTable,@SQLText," & _
                    "@RecordSelect1,@Oper1,@RecordValue1,@Link1," & _
                    "@RecordSelect2,@Oper2,@RecordValue2,@Link2," & _
                    "@RecordSelect3,@Oper3,@RecordValue3,@Link3," & _
                    "@RecordSelect4,@Oper4,@RecordValue4," & _
                    "@Variable1,@Variable2,@Variable3,@Variable4," & _
                    "@Variable5,@Variable6,@Variable7,@Variable8," & _
                    "@Variable9,@Variable10," & _
                    CInt(MassObject.EnableMassLogging).ToString & ",@CompletionField1,@CompletionValue1,@CompletionValue2,@CompletionValue3 ) "
                ' These parameters are added after CommandText is set, which is fine because
                ' SqlClient matches them by name, not by position.
                clsSQLCommand1.Parameters.AddWithValue("@SelectedTable", If(MassObject.SelectedTable, ""))
                clsSQLCommand1.Parameters.AddWithValue("@SQLText", If(MassObject.SQLText, ""))
                clsSQLCommand1.Parameters.AddWithValue("@RecordSelect1", If(MassObject.RecordSelect1, ""))
                clsSQLCommand1.Parameters.AddWithValue("@Oper1", If(MassObject.Oper1, ""))
                clsSQLCommand1.Parameters.AddWithValue("@RecordValue1", If(MassObject.RecordValue1, ""))
                clsSQLCommand1.Parameters.AddWithValue("@Link1", If(MassObject.Link1, ""))
                clsSQLCommand1.Parameters.AddWithValue("@RecordSelect2", If(MassObject.RecordSelect2, ""))
                clsSQLCommand1.Parameters.AddWithValue("@Oper2", If(MassObject.Oper2, ""))
                clsSQLCommand1.Parameters.AddWithValue("@RecordValue2", If(MassObject.RecordValue2, ""))
                clsSQLCommand1.Parameters.AddWithValue("@Link2", If(MassObject.Link2, ""))
                clsSQLCommand1.Parameters.AddWithValue("@RecordSelect3", If(MassObject.RecordSelect3, ""))
                clsSQLCommand1.Parameters.AddWithValue("@Oper3", If(MassObject.Oper3, ""))
                clsSQLCommand1.Parameters.AddWithValue("@RecordValue3", If(MassObject.RecordValue3, ""))
                clsSQLCommand1.Parameters.AddWithValue("@Link3", If(MassObject.Link3, ""))
                clsSQLCommand1.Parameters.AddWithValue("@RecordSelect4", If(MassObject.RecordSelect4, ""))
                clsSQLCommand1.Parameters.AddWithValue("@Oper4", If(MassObject.Oper4, ""))
                clsSQLCommand1.Parameters.AddWithValue("@RecordValue4", If(MassObject.RecordValue4, ""))
            Else
                'Save Manual Feed Mass Dist Information
                clsSQLCommand1.CommandText = "Insert into Syrotor_ProGrp_Job_Mass " & _
                    "(JobIDNum, SQLMode, DSNName, UserID, Password, SelectedTableName, SQLText, " & _
                    "Variable1, Variable2, Variable3, Variable4, Variable5, Variable6, Variable7, Variable8, Variable9, Variable10, " & _
                    "EnableLogging, CompletionField1, CompletionValue1, CompletionValue2, CompletionValue3 " & _
                    ") Values (" & MassObject.IDNum.ToString & "," & CInt(MassObject.SQLmode).ToString.Trim & ",@DSNName,@UserID,@Password," & _
                    "'',@SQLText," & _
                    "@Variable1,@Variable2,@Variable3,@Variable4," & _
                    "@Variable5,@Variable6,@Variable7,@Variable8," & _
                    "@Variable9,@Variable10," & _
                    CInt(MassObject.EnableMassLogging).ToString & ",@CompletionField1,@CompletionValue1,@CompletionValue2,@CompletionValue3 ) "
                ' Appending a space means SQLText is never Nothing; a Nothing value becomes a
                ' single space.
                clsSQLCommand1.Parameters.AddWithValue("@SQLText", MassObject.SQLText & " ")
            End If

            ' IDNum, SQLmode and EnableMassLogging are written into the SQL text as numbers; every
            ' other value goes through a parameter.
            clsSQLCommand1.ExecuteNonQuery()
            ' Commit makes the delete and the insert permanent together.
            MassTransaction.Commit()
            ' Cleared only on success; after a failure, the next caller that clears first removes
            ' the leftover parameters.
            clsSQLCommand1.Parameters.Clear()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", ID, "Exiting proceedure", "")
            Return True

        Catch ex As Exception
            ' Undoes the delete, so the job's previous row stays as it was.
            MassTransaction.Rollback()
            LogEvent(0, "DAL", ID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating job / mass distribution. ID:" & ID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function

#End Region
#Region "Get Methods"
    ''' <summary>
    ''' Loads a job's mass distribution row. It returns Nothing when the job has no row or when
    ''' reading fails, because neither path reaches a Return.
    ''' </summary>
    Public Function GetMassDistribution(ByVal IDNum As Short) As SDL.MassDistributionOptions
        Dim ID As Short = 2430
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", ID, "Entering proceedure", "")

        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim MassObject As New SDL.MassDistributionOptions
            ' IDNum is matched against JobIDNum, the key PutMassDistribution writes with
            ' MassObject.IDNum.
            clsSQLCommand1.CommandText = "Select * FROM Syrotor_ProGrp_Job_Mass where JobIDNum =" & IDNum.ToString.Trim
            myReader = clsSQLCommand1.ExecuteReader
            ' HasRows is tested before Read, so a missing job closes the reader and falls through
            ' to return Nothing.
            If myReader.HasRows Then
                myReader.Read()
                MassObject.SQLmode = CInt(myReader("SQLMode"))
                MassObject.DSNName = CStr(myReader("DSNName"))
                MassObject.UserID = CStr(myReader("UserID"))
                ' Decrypted with the key from PivatePassWD(), while PutMassDistribution encrypts
                ' with clsPrivatePassWD. Saved passwords round-trip only when both give the same
                ' key.
                MassObject.Password = DecryptData(CStr(myReader("Password")), PivatePassWD())
                MassObject.SelectedTable = CStr(myReader("SelectedTableName"))
                MassObject.SQLText = CStr(myReader("SQLText"))
                ' ManualSQL reads no record selection columns. AutoSQL reads them group by group
                ' below, and the groups stay at the object's defaults for any other mode.
                If MassObject.SQLmode = SDL.SQLMode.ManualSQL Then
                Else
                    If MassObject.SQLmode = SDL.SQLMode.AutoSQL Then
                        Dim TempbooleanX As Boolean
                        'Stupid but I didn't want this to be too long
                        MassObject.RecordSelect1 = CStr(myReader("RecordSelect1"))
                        MassObject.Oper1 = CStr(myReader("Oper1"))
                        MassObject.RecordValue1 = CStr(myReader("RecordValue1"))
                        'Link 1------------------------
                        TempbooleanX = Not IsDBNull(myReader("Link1")) And myReader("Link1") <> ""
                        ' Each later group is read only while the link before it is non-null and
                        ' non-empty. Example: Link1 "AND" with an empty Link2 fills groups 1 and 2
                        ' and leaves groups 3 and 4 unset.
                        If TempbooleanX Then
                            MassObject.Link1 = CStr(myReader("Link1"))
                            MassObject.RecordSelect2 = CStr(myReader("RecordSelect2"))
                            MassObject.Oper2 = CStr(myReader("Oper2"))
                            MassObject.RecordValue2 = CStr(myReader("RecordValue2"))
                            'Link 2 -----------------------
                            TempbooleanX = Not IsDBNull(myReader("Link2")) And myReader("Link2") <> ""
                            If TempbooleanX Then
                                MassObject.Link2 = CStr(myReader("Link2"))
                                MassObject.RecordSelect3 = CStr(myReader("RecordSelect3"))
                                MassObject.Oper3 = CStr(myReader("Oper3"))
                                MassObject.RecordValue3 = CStr(myReader("RecordValue3"))
                                'Link 3 -----------------------
                                TempbooleanX = Not IsDBNull(myReader("Link3")) And myReader("Link3") <> ""
                                If TempbooleanX Then
                                    MassObject.Link3 = CStr(myReader("Link3"))
                                    MassObject.RecordSelect4 = CStr(myReader("RecordSelect4"))
                                    MassObject.Oper4 = CStr(myReader("Oper4"))
                                    MassObject.RecordValue4 = CStr(myReader("RecordValue4"))
                                End If
                            End If
                        End If
                    End If
                End If
                ' CStr on a DBNull column throws, so a null in any of these columns sends the call
                ' to the Catch and returns Nothing.
                MassObject.Variable1 = CStr(myReader("Variable1"))
                MassObject.Variable2 = CStr(myReader("Variable2"))
                MassObject.Variable3 = CStr(myReader("Variable3"))
                MassObject.Variable4 = CStr(myReader("Variable4"))
                MassObject.Variable5 = CStr(myReader("Variable5"))
                MassObject.Variable6 = CStr(myReader("Variable6"))
                MassObject.Variable7 = CStr(myReader("Variable7"))
                MassObject.Variable8 = CStr(myReader("Variable8"))
                MassObject.Variable9 = CStr(myReader("Variable9"))
                MassObject.Variable10 = CStr(myReader("Variable10"))
                ' EnableLogging is converted with CInt, matching the CInt used when
                ' PutMassDistribution writes it.
                MassObject.EnableMassLogging = CInt(myReader("EnableLogging"))
                MassObject.CompletionField1 = CStr(myReader("CompletionField1"))
                MassObject.CompletionValue1 = CStr(myReader("CompletionValue1"))
                MassObject.CompletionValue2 = CStr(myReader("CompletionValue2"))
                MassObject.CompletionValue3 = CStr(myReader("CompletionValue3"))

                ' Closed before returning so the shared command can run its next reader.
                myReader.Close()
                If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.High Then LogEvent(0, "DAL", ID, "Exiting proceedure", "")
                Return MassObject
            Else
                ' No row: reader closed with no exit log, and the function returns Nothing.
                myReader.Close()
            End If
        Catch ex As Exception
            ' Closes the reader only if ExecuteReader got far enough to open it.
            If myReader IsNot Nothing Then
                If myReader.IsClosed = False Then myReader.Close()
            End If
            LogEvent(0, "DAL", ID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error loading job / mass distribution. ID:" & ID.ToString, ex.Message, ex.StackTrace.ToString, False)
        End Try
    End Function
#End Region

#Region "Log methods"
    ''' <summary>
    ''' Logs the start of a mass distribution run
    ''' </summary>
    ''' <param name="MassObject">Instance of mass distribution</param>
    ''' <param name="JobIDNum">#</param>
    ''' <returns>True if successful</returns>
    ''' <remarks></remarks>
    Public Function LogMassStartEvent(ByVal jobDate As String, ByVal MassObject As SDL.MassDistributionOptions, ByVal JobIdNum As Short) As Boolean
        ' Records the start of a run in Syrotor_ProGrp_Job_MassLog. Any error is caught and discarded
        ' without logging or raising the event.
        Dim Log As String
        Try

            Log = Nothing
            ' Finds the first VariableN whose name equals CompletionField1 and logs that
            ' variable's current value. Example: CompletionField1 "Status" with Variable3 "Status"
            ' logs CurrVariable3. In VB an empty string and Nothing compare equal, so an empty
            ' CompletionField1 matches the first empty Variable. When nothing matches, Log stays
            ' Nothing and an empty Field is stored.
            If MassObject.CompletionField1 = MassObject.Variable1 Then
                Log = MassObject.CurrVariable1
            ElseIf MassObject.CompletionField1 = MassObject.Variable2 Then
                Log = MassObject.CurrVariable2
            ElseIf MassObject.CompletionField1 = MassObject.Variable3 Then
                Log = MassObject.CurrVariable3
            ElseIf MassObject.CompletionField1 = MassObject.Variable4 Then
                Log = MassObject.CurrVariable4
            ElseIf MassObject.CompletionField1 = MassObject.Variable5 Then
                Log = MassObject.CurrVariable5
            ElseIf MassObject.CompletionField1 = MassObject.Variable6 Then
                Log = MassObject.CurrVariable6
            ElseIf MassObject.CompletionField1 = MassObject.Variable7 Then
                Log = MassObject.CurrVariable7
            ElseIf MassObject.CompletionField1 = MassObject.Variable8 Then
                Log = MassObject.CurrVariable8
            ElseIf MassObject.CompletionField1 = MassObject.Variable9 Then
                Log = MassObject.CurrVariable9
            ElseIf MassObject.CompletionField1 = MassObject.Variable10 Then
                Log = MassObject.CurrVariable10
            End If

            ' Clears parameters another routine may have left on the shared command.
            clsSQLCommand1.Parameters.Clear()
            ' StartDateTime is passed as a parameter holding the value of Now.
            clsSQLCommand1.CommandText = "Insert into Syrotor_ProGrp_Job_MassLog " & _
            "(JobIdNum, ProcessDate, Field, StartDateTime, Status) " & _
            "values (" & JobIdNum.ToString & ",@ProcessDate,@Field,@StartDateTime,@Status)"
            ' Now is the local clock of the machine running this code.
            clsSQLCommand1.Parameters.AddWithValue("@StartDateTime", Now)
            clsSQLCommand1.Parameters.AddWithValue("@ProcessDate", If(jobDate, ""))
            ' Field holds the value of the matched variable, not its name.
            clsSQLCommand1.Parameters.AddWithValue("@Field", If(Log, ""))
            ' Status is set from CompletionValue1 when the run starts.
            clsSQLCommand1.Parameters.AddWithValue("@Status", If(MassObject.CompletionValue1, ""))


            ' JobIdNum is written into the SQL text; the other values go through parameters.
            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.Parameters.Clear()
            ' On the error path the Catch has no Return, so the function returns False.
            Return True
        Catch ex As Exception
        End Try
    End Function

#End Region

End Class
