' Reads and writes item records and their parameter rows through one shared connection,
' clsSQLConn1, and one shared command, clsSQLCommand1, so each method must close its reader or
' finish its transaction before another method reuses them. Every public method logs entry and
' exit when DebugLevel is at least OMG. On an exception, each one logs it, raises ErrorHasHappened
' and returns Nothing or False instead of throwing. Writes run in a serializable transaction set
' on the shared command. GetCollectionOfItems first collects a job's item IDs, then builds each
' item through GetItemObject, and PutParameterData and GetParameterData store and load the value
' rows of one named parameter.
Imports FenvaRel.SDL
Imports System.Data.SqlClient
Partial Public Class DAL
    ''' <summary>
    ''' Loads the single Syrotor_ProGrp_Item row for IDNum into an ItemDetail, substituting 0 or ""
    ''' for NULL numeric and text columns; only the first row is read, and when no row matches the
    ''' initial value of ReturnValue is returned unchanged.
    ''' </summary>
    Public Function GetItemObject(ByVal IDNum As Short) As SDL.ItemDetail
        ' intProcID tags this procedure's log entries and error event text; each method here has
        ' its own number, 2453 through 2457.
        Const intProcID As Short = 2453
        Dim drReader As sqlclient.SqlDataReader = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", intProcID, "Entering proceedure", "")
        End If
        Try
            Dim ReturnValue As SDL.ItemDetail
            ReturnValue = Nothing
            ' IDNum is a Short, so the concatenated text can only be digits with an optional minus
            ' sign.
            clsSQLCommand1.CommandText = "Select * from Syrotor_ProGrp_Item where ItemIDNum =" & IDNum.ToString.Trim
            drReader = clsSQLCommand1.ExecuteReader
            ' Without a row none of the fields are assigned, so the caller receives ReturnValue as
            ' it was set above.
            If drReader.HasRows = True Then
                drReader.Read()
                ' JobIDNum and ItemIDNum are read without a NULL check, unlike the columns that
                ' follow.
                ReturnValue.JobIDNum = drReader.Item("JobIDNum")
                If drReader.Item("RPTIDNum") Is System.DBNull.Value Then
                    ReturnValue.RptIDNum = 0
                Else
                    ReturnValue.RptIDNum = drReader.Item("RPTIDNum")
                End If
                ReturnValue.IDNum = drReader.Item("ItemIDNum")
                If drReader.Item("Name") Is System.DBNull.Value Then
                    ReturnValue.Name = ""
                Else
                    ReturnValue.Name = drReader.Item("Name")
                End If
                If drReader.Item("Description") Is System.DBNull.Value Then
                    ReturnValue.Description = ""
                Else
                    ReturnValue.Description = drReader.Item("Description")
                End If
                If drReader.Item("NoRecordExport") Is System.DBNull.Value Then
                    ReturnValue.NoRecordsExport = 0
                Else
                    ReturnValue.NoRecordsExport = drReader.Item("NoRecordExport")
                End If
                If drReader.Item("LastProcessTime") Is System.DBNull.Value Then
                    ReturnValue.LastProcessTime = 0
                Else
                    ReturnValue.LastProcessTime = drReader.Item("LastProcessTime")
                End If
                If drReader.Item("TotalProcessTime") Is System.DBNull.Value Then
                    ReturnValue.TotalProcessTime = 0
                Else
                    ReturnValue.TotalProcessTime = drReader.Item("TotalProcessTime")
                End If
                If drReader.Item("NumberOfRuns") Is System.DBNull.Value Then
                    ReturnValue.TotalRuns = 0
                Else
                    ReturnValue.TotalRuns = drReader.Item("NumberOfRuns")
                End If
                ' Only the values 0 and 1 are mapped; when encryption is 0, AttachmentType,
                ' PasswordType and Password are left untouched.
                If drReader.Item("EncryptAttachments") = 0 Then
                    ReturnValue.Encrypt = EncryptAttachments.Disabled
                ElseIf drReader.Item("EncryptAttachments") = 1 Then
                    ReturnValue.Encrypt = EncryptAttachments.Enabled
                    If drReader.Item("AttachmentType") = 0 Then
                        ReturnValue.AttachmentType = AttachmentType.AttachZip
                    ElseIf drReader.Item("AttachmentType") = 1 Then
                        ReturnValue.AttachmentType = AttachmentType.AttachEXE
                    End If
                    ' A stored Password is copied only for PasswordType 1 or 2; for 0 no password
                    ' is read from the row.
                    If drReader.Item("PasswordType") = 0 Then
                        ReturnValue.PasswordType = PasswordType.SendRandam
                    ElseIf drReader.Item("PasswordType") = 1 Then
                        ReturnValue.PasswordType = PasswordType.SendPassword
                        ReturnValue.Password = drReader.Item("Password")
                    ElseIf drReader.Item("PasswordType") = 2 Then
                        ReturnValue.PasswordType = PasswordType.UsePassword
                        ReturnValue.Password = drReader.Item("Password")
                    End If
                End If
                ' A NULL ErrorType falls back to Fail with pause 5 and retry 3; otherwise the
                ' column is compared with each enum value, and a match copies ErrorPause and
                ' ErrorRetry from the row, while a value matching no member leaves ErrorMode
                ' unset.
                If IsDBNull(drReader.Item("ErrorType")) Then
                    ReturnValue.ErrorMode.ErrorType = SDL.ErrorType.Fail
                    ReturnValue.ErrorMode.ErrorPause = 5
                    ReturnValue.ErrorMode.ErrorRetry = 3
                ElseIf drReader.Item("ErrorType") = SDL.ErrorType.Proceed Then
                    ReturnValue.ErrorMode.ErrorType = SDL.ErrorType.Proceed
                    ReturnValue.ErrorMode.ErrorPause = drReader.Item("ErrorPause")
                    ReturnValue.ErrorMode.ErrorRetry = drReader.Item("ErrorRetry")
                ElseIf drReader.Item("ErrorType") = SDL.ErrorType.Fail Then
                    ReturnValue.ErrorMode.ErrorType = SDL.ErrorType.Fail
                    ReturnValue.ErrorMode.ErrorPause = drReader.Item("ErrorPause")
                    ReturnValue.ErrorMode.ErrorRetry = drReader.Item("ErrorRetry")
                ElseIf drReader.Item("ErrorType") = SDL.ErrorType.Pause Then
                    ReturnValue.ErrorMode.ErrorType = SDL.ErrorType.Pause
                    ReturnValue.ErrorMode.ErrorPause = drReader.Item("ErrorPause")
                    ReturnValue.ErrorMode.ErrorRetry = drReader.Item("ErrorRetry")
                End If
                ' NULL or 0 means import is disabled, and none of the import connection columns
                ' are read; 1 is dynamic and 2 is static, and any other nonzero value leaves
                ' ImportType unset but still reads the connection columns below.
                If Not IsDBNull(drReader.Item("ImportType")) Then
                    If drReader.Item("ImportType") = 0 Then
                        ReturnValue.ImportType = SDL.ParmImportType.ImportDisabled
                    Else
                        If drReader.Item("ImportType") = 1 Then
                            ReturnValue.ImportType = SDL.ParmImportType.ImportDynamic
                        ElseIf drReader.Item("ImportType") = 2 Then
                            ReturnValue.ImportType = SDL.ParmImportType.ImportStatic
                        End If
                        If Not IsDBNull(drReader.Item("ImportDSN")) Then
                            ReturnValue.ImportDSNName = drReader.Item("ImportDSN")
                        End If
                        If Not IsDBNull(drReader.Item("ImportUID")) Then
                            ReturnValue.ImportUserName = drReader.Item("ImportUID")
                        End If
                        If Not IsDBNull(drReader.Item("ImportPassword")) Then
                            ' The import password is stored encrypted and is decrypted here with
                            ' the global cypher key from the current settings.
                            ReturnValue.ImportPassword = DecryptData(drReader.Item("ImportPassword"), clsCurrentSoftwareSettings.GlobalCypherKey)
                        End If
                        If Not IsDBNull(drReader.Item("ImportTable")) Then
                            ReturnValue.ImportTable = drReader.Item("ImportTable")
                        End If
                        If Not IsDBNull(drReader.Item("ImportField")) Then
                            ReturnValue.ImportField = drReader.Item("ImportField")
                        End If
                        If Not IsDBNull(drReader.Item("ImportSelectField")) Then
                            ReturnValue.ImportFilterField = drReader.Item("ImportSelectField")
                        End If
                        If Not IsDBNull(drReader.Item("ImportSelectCondition")) Then
                            ReturnValue.ImportFilterCondition = drReader.Item("ImportSelectCondition")
                        End If
                        If Not IsDBNull(drReader.Item("ImportSelectFilter")) Then
                            ReturnValue.ImportFilter = drReader.Item("ImportSelectFilter")
                        End If
                    End If
                Else
                    ReturnValue.ImportType = SDL.ParmImportType.ImportDisabled
                End If

            End If
            ' The reader must be closed before returning, because the next call on the shared
            ' command cannot open a new reader while this one is open.
            drReader.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", intProcID, "Exiting proceedure", "")
            End If
            Return ReturnValue

        Catch eThrown As Exception
            ' The reader is still Nothing if ExecuteReader itself threw, so it is closed only when
            ' it exists and is open.
            If drReader IsNot Nothing AndAlso drReader.IsClosed = False Then
                drReader.Close()
            End If
            LogEvent(0, "DAL", intProcID, "Error in proceedure: " & eThrown.Message, eThrown.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error loading Item object ID:" & intProcID.ToString, eThrown.Message, eThrown.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes one row per stored value of each parameter for ItemIDNum and, by default, first
    ''' deletes all existing rows for the item, so the default call replaces the item's whole
    ''' parameter set; everything runs in one serializable transaction, so a failure rolls back the
    ''' delete too, and a Nothing ParmInfo with deletion enabled simply clears the item's
    ''' parameters.
    ''' </summary>
    Public Function PutParameterData(ByVal ParmInfo() As SDL.ParameterObject, ByVal ItemIDNum As Short, Optional ByVal DeleleteAllParms As Boolean = True) As Boolean
        Const intProcID As Short = 2454

        Dim clsTrans1 As System.Data.SqlClient.SqlTransaction
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", intProcID, "Entering proceedure", "")
        End If
        ' The transaction is begun before the Try, so a failure to begin it reaches the caller
        ' instead of being logged and turned into False.
        clsTrans1 = clsSQLConn1.BeginTransaction(IsolationLevel.Serializable)
        ' SqlClient refuses to run a command on a connection with a pending local transaction
        ' unless the command's Transaction is set to it.
        clsSQLCommand1.Transaction = clsTrans1
        Try
            If DeleleteAllParms = True Then
                clsSQLCommand1.CommandText = "Delete from Syrotor_ProGrp_Item_Parameter where ItemIDNum =" & ItemIDNum.ToString
                clsSQLCommand1.ExecuteNonQuery()
            End If
            If Not ParmInfo Is Nothing Then
                Dim i As Short
                For i = 0 To UBound(ParmInfo)
                    ' A parameter with no StoredValues writes nothing; otherwise every stored
                    ' value becomes its own row repeating the parameter's name and Apply, so a
                    ' Range parameter with three stored values produces three inserts.
                    If Not ParmInfo(i).StoredValues Is Nothing Then
                        Dim ii As Short
                        For ii = 0 To UBound(ParmInfo(i).StoredValues)
                            Dim objValueInfo As SDL.DBParameterObject
                            objValueInfo = ParmInfo(i).StoredValues(ii)
                            ' The command is reused for every row and AddWithValue appends, so the
                            ' previous row's parameters must be removed first.
                            clsSQLCommand1.Parameters.Clear()
                            If ParmInfo(i).ParmKind = sdl.ParmKind.Discrete Then
                                clsSQLCommand1.CommandText = "Insert into Syrotor_ProGrp_Item_Parameter " & _
                                "(ItemIDNum,ParameterName,DescreteValue,VariStartType,VariStartAmount,Apply) Values (" & _
                                "@ItemIDNum,@ParameterName,@DescreteValue,@VariStartType,@VariStartAmount,@Apply)"
                                clsSQLCommand1.Parameters.AddWithValue("@ItemIDNum", ItemIDNum)
                                ' TextOrEmpty turns a Nothing string into "", so empty text is
                                ' stored rather than a missing value.
                                clsSQLCommand1.Parameters.AddWithValue("@ParameterName", TextOrEmpty(ParmInfo(i).Name))
                                clsSQLCommand1.Parameters.AddWithValue("@DescreteValue", TextOrEmpty(objValueInfo.DiscreteValue))
                                clsSQLCommand1.Parameters.AddWithValue("@VariStartType", TextOrEmpty(objValueInfo.VariStartType))
                                clsSQLCommand1.Parameters.AddWithValue("@VariStartAmount", objValueInfo.VariStartAmount)
                                ' Apply and the range types are cast to Integer before binding,
                                ' while the Vari amounts are passed as their own type.
                                clsSQLCommand1.Parameters.AddWithValue("@Apply", CInt(ParmInfo(i).Apply))
                            ElseIf ParmInfo(i).ParmKind = sdl.ParmKind.Range Then
                                clsSQLCommand1.CommandText = "Insert into Syrotor_ProGrp_Item_Parameter " & _
                                "(ItemIDNum,ParameterName,RangeStart,RangeEnd,RangeStartType,RangeEndType,VariStartType,VariStartAmount,VariEndType,VariEndAmount,Apply) Values (" & _
                                "@ItemIDNum,@ParameterName,@RangeStart,@RangeEnd,@RangeStartType,@RangeEndType,@VariStartType,@VariStartAmount,@VariEndType,@VariEndAmount,@Apply)"
                                clsSQLCommand1.Parameters.AddWithValue("@ItemIDNum", ItemIDNum)
                                clsSQLCommand1.Parameters.AddWithValue("@ParameterName", TextOrEmpty(ParmInfo(i).Name))
                                clsSQLCommand1.Parameters.AddWithValue("@RangeStart", TextOrEmpty(objValueInfo.RangeStart))
                                clsSQLCommand1.Parameters.AddWithValue("@RangeEnd", TextOrEmpty(objValueInfo.RangeEnd))
                                clsSQLCommand1.Parameters.AddWithValue("@RangeStartType", CInt(objValueInfo.RangeStartType))
                                clsSQLCommand1.Parameters.AddWithValue("@RangeEndType", CInt(objValueInfo.RangeEndType))
                                clsSQLCommand1.Parameters.AddWithValue("@VariStartType", TextOrEmpty(objValueInfo.VariStartType))
                                clsSQLCommand1.Parameters.AddWithValue("@VariStartAmount", objValueInfo.VariStartAmount)
                                clsSQLCommand1.Parameters.AddWithValue("@VariEndType", TextOrEmpty(objValueInfo.VariEndType))
                                clsSQLCommand1.Parameters.AddWithValue("@VariEndAmount", objValueInfo.VariEndAmount)
                                clsSQLCommand1.Parameters.AddWithValue("@Apply", CInt(ParmInfo(i).Apply))
                            End If
                            clsSQLCommand1.ExecuteNonQuery()
                        Next
                    End If
                Next
            End If
            ' Parameters are cleared so later statements on the shared command, built by
            ' concatenation, do not carry this method's parameters.
            clsSQLCommand1.Parameters.Clear()
            clsTrans1.Commit()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", intProcID, "Exiting proceedure", "")
            End If
            Return True
        Catch eThrown As Exception
            clsSQLCommand1.Parameters.Clear()
            ' Rollback undoes the delete and every insert made before the failure.
            clsTrans1.Rollback()
            LogEvent(0, "DAL", intProcID, "Error in proceedure: " & eThrown.Message, eThrown.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error puting parameter object ID:" & intProcID.ToString, eThrown.Message, eThrown.StackTrace.ToString, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns "" in place of Nothing and passes any other string through, including an empty one.
    ''' </summary>
    Private Function TextOrEmpty(ByVal Value As String) As String
        If Value Is Nothing Then
            Return ""
        End If
        Return Value
    End Function

    ''' <summary>
    ''' Returns one DBParameterObject per row stored for ItemIDNum and ParmName, in reader order, or
    ''' Nothing when there are no rows; ParmKind decides which columns are copied, so it must match
    ''' the kind the rows were written with by PutParameterData.
    ''' </summary>
    Public Function GetParameterData(ByVal ItemIDNum As Short, ByVal ParmName As String, ByVal ParmKind As sdl.ParmKind) As SDL.DBParameterObject()
        Const intProcID As Short = 2455
        Dim drReader As sqlclient.SqlDataReader = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", intProcID, "Entering proceedure", "")
        End If
        Try
            Dim ReturnValue() As SDL.DBParameterObject
            ReturnValue = Nothing

            clsSQLCommand1.Parameters.Clear()
            ' The item ID is concatenated while the name, which is free text, is bound as a
            ' parameter.
            clsSQLCommand1.CommandText = "Select * from Syrotor_ProGrp_Item_Parameter where ItemIDNum =" & ItemIDNum.ToString.Trim & " and ParameterName = @ParameterName"
            clsSQLCommand1.Parameters.AddWithValue("@ParameterName", TextOrEmpty(ParmName))
            drReader = clsSQLCommand1.ExecuteReader
            ' Clearing right after ExecuteReader leaves the open reader unaffected, since the
            ' statement has already been sent.
            clsSQLCommand1.Parameters.Clear()
            Dim i As Short = 0
            While drReader.Read
                ' The array grows by one element per row; when the third row arrives, i is 2 and
                ' ReDim Preserve makes three elements, keeping the first two.
                ReDim Preserve ReturnValue(i)
                If ParmKind = SDL.ParmKind.Discrete Then
                    If Not IsDBNull(drReader.Item("DescreteValue")) Then
                        ReturnValue(i).DiscreteValue = drReader.Item("DescreteValue")
                    End If
                    If Not IsDBNull(drReader.Item("VariStartType")) Then
                        ReturnValue(i).VariStartType = drReader.Item("VariStartType")
                    End If
                    If Not IsDBNull(drReader.Item("VariStartAmount")) Then
                        ReturnValue(i).VariStartAmount = drReader.Item("VariStartAmount")
                    End If
                    If Not IsDBNull(drReader.Item("Apply")) Then
                        ReturnValue(i).Apply = drReader.Item("Apply")
                    End If
                ElseIf ParmKind = SDL.ParmKind.Range Then
                    If Not IsDBNull(drReader.Item("RangeStart")) Then
                        ReturnValue(i).RangeStart = drReader.Item("RangeStart")
                    End If
                    If Not IsDBNull(drReader.Item("RangeStartType")) Then
                        ReturnValue(i).RangeStartType = drReader.Item("RangeStartType")
                    End If
                    If Not IsDBNull(drReader.Item("RangeEnd")) Then
                        ReturnValue(i).RangeEnd = drReader.Item("RangeEnd")
                    End If
                    If Not IsDBNull(drReader.Item("RangeEndType")) Then
                        ReturnValue(i).RangeEndType = drReader.Item("RangeEndType")
                    End If
                    If Not IsDBNull(drReader.Item("VariStartType")) Then
                        ReturnValue(i).VariStartType = drReader.Item("VariStartType")
                    End If
                    If Not IsDBNull(drReader.Item("VariStartAmount")) Then
                        ReturnValue(i).VariStartAmount = drReader.Item("VariStartAmount")
                    End If
                    If Not IsDBNull(drReader.Item("VariEndType")) Then
                        ReturnValue(i).VariEndType = drReader.Item("VariEndType")
                    End If
                    If Not IsDBNull(drReader.Item("VariEndAmount")) Then
                        ReturnValue(i).VariEndAmount = drReader.Item("VariEndAmount")
                    End If
                    If Not IsDBNull(drReader.Item("Apply")) Then
                        ReturnValue(i).Apply = drReader.Item("Apply")
                    End If
                    ' With no literal start and no variable start type, the start is forced to
                    ' NoBound whatever RangeStartType was stored; in VB a Nothing string compares
                    ' equal to "", so a NULL RangeStart also counts, e.g. RangeStart NULL and
                    ' VariStartType NULL give NoBound.
                    If (ReturnValue(i).RangeStart = "") And (ReturnValue(i).VariStartType Is Nothing) Then
                        ReturnValue(i).RangeStartType = SDL.RangeType.NoBound
                    End If
                    ' The same rule applies to the end bound, using RangeEnd and VariEndType.
                    If (ReturnValue(i).RangeEnd = "") And (ReturnValue(i).VariEndType Is Nothing) Then
                        ReturnValue(i).RangeEndType = SDL.RangeType.NoBound
                    End If
                End If
                i = i + 1
            End While
            drReader.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", intProcID, "Exiting proceedure", "")
            End If
            Return ReturnValue
        Catch eThrown As Exception
            clsSQLCommand1.Parameters.Clear()
            If drReader IsNot Nothing AndAlso drReader.IsClosed = False Then
                drReader.Close()
            End If
            LogEvent(0, "DAL", intProcID, "Error in proceedure: " & eThrown.Message, eThrown.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error loading parameter object ID:" & intProcID.ToString, eThrown.Message, eThrown.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Deletes the item's parameter rows and then the item row in one serializable transaction, so
    ''' both deletes happen or neither does; it returns True even when no rows matched IDNum.
    ''' </summary>
    Public Function DeleteItemObject(ByVal IDNum As Short) As Boolean
        Const intProcID As Short = 2456
        Dim clsTrans1 As System.Data.SqlClient.SqlTransaction
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", intProcID, "Entering proceedure", "")
        End If
        clsTrans1 = clsSQLConn1.BeginTransaction(IsolationLevel.Serializable)
        clsSQLCommand1.Transaction = clsTrans1
        Try
            ' Parameter rows are removed before the item row they belong to.
            clsSQLCommand1.CommandText = "Delete from Syrotor_ProGrp_Item_Parameter where ItemIdNum = " & IDNum.ToString.Trim
            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.CommandText = "Delete from Syrotor_ProGrp_Item where ItemIdNum = " & IDNum.ToString.Trim
            clsSQLCommand1.ExecuteNonQuery()
            clsTrans1.Commit()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", intProcID, "Exiting proceedure", "")
            End If
            Return True
        Catch eThrown As Exception
            clsTrans1.Rollback()
            LogEvent(0, "DAL", intProcID, "Error in proceedure: " & eThrown.Message, eThrown.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error deleting Item object ID:" & intProcID.ToString, eThrown.Message, eThrown.StackTrace.ToString, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns a fully loaded ItemDetail for every item of JobIDNum, or Nothing when the job has
    ''' none; a GetItemObject call that fails leaves Nothing in that slot rather than aborting the
    ''' collection.
    ''' </summary>
    Public Function GetCollectionOfItems(ByVal JobIDNum As Short) As SDL.ItemDetail()
        Const intProcID As Short = 2457
        Dim drReader As sqlclient.SqlDataReader = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", intProcID, "Entering proceedure", "")
        End If
        Try
            Dim ReturnValue() As SDL.ItemDetail
            ReturnValue = Nothing
            Dim ReturnedItems() As Short
            ReturnedItems = Nothing
            Dim q As Short = 0
            clsSQLCommand1.CommandText = "Select * FROM Syrotor_ProGrp_Item where JobIDNum =" & JobIDNum.ToString.Trim
            drReader = clsSQLCommand1.ExecuteReader
            If drReader.HasRows = True Then
                ' IDs are gathered first, because GetItemObject reuses the same command and cannot
                ' open its reader while this one is still open.
                While drReader.Read()
                    ReDim Preserve ReturnedItems(q)
                    ReturnedItems(q) = drReader.Item("ItemIDNum")
                    q = q + 1
                End While
                ' q ends as the row count and is reduced to the last index; after three rows it
                ' goes from 3 to 2, and the loop below runs 0 to 2.
                q = q - 1

                ' The reader is closed before the GetItemObject calls for the same reason the IDs
                ' were gathered first.
                drReader.Close()

                Dim i As Short
                For i = 0 To q
                    ReDim Preserve ReturnValue(i)
                    ReturnValue(i) = GetItemObject(ReturnedItems(i))
                Next
            Else
                drReader.Close()
            End If
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", intProcID, "Exiting proceedure", "")
            End If
            Return ReturnValue
        Catch eThrown As Exception
            ' The reader may be Nothing or already closed here, depending on where the exception
            ' occurred.
            If drReader IsNot Nothing AndAlso drReader.IsClosed = False Then
                drReader.Close()
            End If
            LogEvent(0, "DAL", intProcID, "Error in proceedure: " & eThrown.Message, eThrown.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving collection of items ID:" & intProcID.ToString, eThrown.Message, eThrown.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
End Class
