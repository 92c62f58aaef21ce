' Data-access methods for a SQL Server database: an event log, a configuration table, email
' accounts and report groups, plus AES helpers that protect stored email passwords. Most methods
' put a new query into the shared clsSQLCommand1 and run it, which overwrites any query left there
' by an earlier call. Any reader opened on that command is closed before the next command runs.
' The two list methods instead fill a DataSet through an adapter on clsSQLConn1. Many methods
' write entry and exit rows through LogEvent when DebugLevel is at least OMG. On failure they log
' the error, often raise ErrorHasHappened, and return Nothing or False instead of throwing.
Partial Public Class DAL

#Region "Private Variables"

    'Sql Server


#End Region

#Region "Public Variables"
#End Region

#Region "Dataenabler"

#Region "Security Functions"
    ''' <summary>
    ''' Reverses EncryptData: it uses the same AES settings and a key generated from Password to
    ''' turn the hex text in Data back into a string, and returns it trimmed. Any failure raises
    ''' ErrorHasHappened with ID 1019 and returns Nothing.
    ''' </summary>
    Public Function DecryptData(ByRef Data As String, ByRef Password As String) As String

        Try

            Dim crypt As Chilkat.Crypt2
            crypt = New Chilkat.Crypt2()


            Dim success As Boolean
            success = crypt.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")


            ' Algorithm, padding scheme, key length, key generation and encoding must stay
            ' identical to EncryptData, or text saved by one cannot be read by the other.
            crypt.CryptAlgorithm = "aes"

            crypt.PaddingScheme = 4

            '  Can be 128, 192, or 256.
            crypt.KeyLength = 128

            '  A password is used, and the actual AES key is
            '  generated from the password.
            crypt.SecretKey = crypt.GenerateSecretKey(Password)

            ' The input must be hex text, which is the form EncryptData produces.
            crypt.EncodingMode = "hex"
            Dim ALong As String
            ALong = crypt.DecryptStringENC(Data)
            ' Trim removes leading and trailing whitespace, so a password that starts or ends with
            ' spaces comes back without them.
            Return ALong.Trim
        Catch ex As Exception
            RaiseEvent ErrorHasHappened("Error loading system information ID:1019", ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Encrypts Data with AES-128, using a key generated from Password, and returns the ciphertext
    ''' as hex. AddUpdateEmailAccount stores this value, and GetEmailAccountDetails later passes it
    ''' back to DecryptData. On failure the method raises ErrorHasHappened with ID 1020 and returns
    ''' Nothing, which turns into empty text when it is joined into SQL.
    ''' </summary>
    Public Function EncryptData(ByRef Data As String, ByRef Password As String) As String
        Try

            Dim crypt As Chilkat.Crypt2
            crypt = New Chilkat.Crypt2()


            Dim success As Boolean
            success = crypt.UnlockComponent("YOUR_CHILKAT_UNLOCK_CODE")


            crypt.CryptAlgorithm = "aes"

            crypt.PaddingScheme = 4

            '  Can be 128, 192, or 256.
            crypt.KeyLength = 128

            '  A password is used, and the actual AES key is
            '  generated from the password.
            crypt.SecretKey = crypt.GenerateSecretKey(Password)

            ' Hex output contains only 0-9 and A-F, so the ciphertext can sit inside a
            ' single-quoted SQL literal without any escaping.
            crypt.EncodingMode = "hex"
            Dim ALong As String
            ALong = crypt.EncryptStringENC(Data)
            Return ALong
        Catch ex As Exception
            RaiseEvent ErrorHasHappened("Error loading system information ID:1020", ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Prepares user text for a single-quoted SQL literal. Nothing becomes an empty string, and if
    ''' a replace throws, the original text is returned unchanged.
    ''' </summary>
    Private Function CleanUserString(ByVal TheText As String) As String
        Dim ProcIDNum As Short = 2001
        Dim Temp As String = Nothing
        Try
            If TheText Is Nothing Then
                Return ""
            End If
            ' Doubling each apostrophe keeps the value inside its quotes: It's becomes It''s.
            ' Removing "(None)" afterwards turns "Main (None)" into "Main " with a trailing space.
            Temp = TheText.Replace("'", "''")
            Temp = Temp.Replace("(None)", "")

            Return Temp
        Catch ex As Exception
            Return TheText
        End Try

    End Function
#End Region

#End Region

#Region "System Configuration"
#Region "Events Log"
    ''' <summary>
    ''' Writes one row to Syrotor_Config_Events with the local time, the caller's process ID, module
    ''' and module ID, the description and optional stack text. It catches its own failures and
    ''' returns nothing, so a failed log write goes unnoticed. Description and Stack must not be
    ''' Nothing, because .Length would throw and no row would be written.
    ''' </summary>
    Public Sub LogEvent(ByVal ProcessIDNum As Short, ByVal ModuleName As String, ByVal ModIDNum As Short, ByVal Description As String, Optional ByVal Stack As String = "")
        Try
            'Verify that the descriptions, stack and history to avoid an error
            If Description.Length >= 199 Then Description = Description.Substring(0, 199)
            ' Stack is cut like Description above: a 1,500-character trace keeps only its first
            ' 999 characters.
            If Stack.Length >= 999 Then Stack = Stack.Substring(0, 999)
            ' The time is sent as text in the sortable ISO form, which SQL Server reads the same
            ' in every language. No parameter is used, because callers may have their own on the
            ' shared command.
            clsSQLCommand1.CommandText = "Insert into Syrotor_Config_Events ([datetime],IDNum,Module,ModIDNum,Description,Stack) values ('" & Now.ToString("s") & "'," & ProcessIDNum.ToString & ",'" & (ModuleName & "").Replace("'", "''") & "'," & ModIDNum.ToString & ",'" & Description.Replace("'", "''") & "','" & Stack.Replace("'", "''") & "')"
            ' This runs on the shared command and replaces whatever CommandText the caller had
            ' set. A caller that logs must therefore set its own query again before it runs it.
            clsSQLCommand1.ExecuteNonQuery()
        Catch ex As Exception
            'do nothing at this point
        End Try
    End Sub

    ''' <summary>
    ''' Empties the whole events table and returns True on success. On failure it logs, raises
    ''' ErrorHasHappened and returns False.
    ''' </summary>
    Public Function ClearLogEvent() As Boolean
        'Procedure Id
        Dim ProcIDNum As Short = 2037
        ' The "Entering" row written here is removed by the delete that follows.
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        Try
            clsSQLCommand1.CommandText = "DELETE FROM Syrotor_Config_Events "
            ' The timeout is raised to 60 seconds for a delete that may touch many rows. It is set
            ' back to 30 only on success, so after a failure the shared command keeps 60.
            clsSQLCommand1.CommandTimeout = 60
            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.CommandTimeout = 30
            ' This row is written after the delete, so at OMG level it becomes the first row of
            ' the cleared log.
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Exiting proceedure", "")
            Return True

        Catch ex As Exception
            ' The error row goes into the same table the delete failed on. If the table itself is
            ' the problem, LogEvent fails quietly.
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error deleting log events:" & ProcIDNum.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function
#End Region

#Region "DB Config"

    ''' <summary>
    ''' Fills a new DBConfig with the version, the patch level and the two email account IDs from
    ''' Syrotor_Config. On failure it logs but does not raise ErrorHasHappened, and it returns
    ''' Nothing, so callers must check for Nothing before using the fields.
    ''' </summary>
    Public Function GetDBConfig() As SDL.DBConfig
        'Procedure Id
        Dim ProcIDNum As Short = 2040
        Dim ReturnValue As SDL.DBConfig
        Dim clsSQLDataReader As SqlClient.SqlDataReader = Nothing
        ReturnValue = New SDL.DBConfig
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        Try
            clsSQLCommand1.CommandText = "SELECT * FROM Syrotor_Config"
            clsSQLDataReader = clsSQLCommand1.ExecuteReader
            ' Only the first Syrotor_Config row is read. With no row, the column access throws and
            ' Nothing is returned. NULL columns leave the DBConfig defaults in place.
            clsSQLDataReader.Read()
            'Define the different variables
            If Not clsSQLDataReader("DBVersion") Is DBNull.Value Then ReturnValue.DBVersion = clsSQLDataReader("DBVersion")
            If Not clsSQLDataReader("PatchLevel") Is DBNull.Value Then ReturnValue.PatchLevel = clsSQLDataReader("PatchLevel")
            ' DefaultEmailAccount holds what SaveDefaultEmail writes, and EmailOnError holds what
            ' SaveErrorEmail writes.
            If Not clsSQLDataReader("DefaultEmailAccount") Is DBNull.Value Then ReturnValue.DefaultEmailAccount = clsSQLDataReader("DefaultEmailAccount")
            If Not clsSQLDataReader("EmailOnError") Is DBNull.Value Then ReturnValue.EmailOnError = clsSQLDataReader("EmailOnError")
            ' The reader is closed before returning because, unless multiple active result sets
            ' are enabled, the connection cannot run another command while a reader is open on it.
            clsSQLDataReader.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Exiting proceedure", "")
            Return ReturnValue

        Catch ex As Exception
            ' The reader may be Nothing if ExecuteReader itself threw, so it is checked before
            ' closing.
            If clsSQLDataReader IsNot Nothing AndAlso Not clsSQLDataReader.IsClosed Then clsSQLDataReader.Close()
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure ID:" & ex.Message, ex.StackTrace.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the date of the last finished backup of the configured database as text, from SQL
    ''' Server style 101 (mm/dd/yyyy). It returns "Not Yet Taken" when msdb holds no backup for that
    ''' database, and Nothing on error.
    ''' </summary>
    Public Function GetDBBackupDate() As String
        'Procedure Id
        Dim ProcIDNum As Short = 2042
        Dim clsSQLDataReader As SqlClient.SqlDataReader = Nothing
        Dim ReturnValue As New SDL.DBConfig

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        Try
            ' The LEFT JOIN keeps the database row even when there are no backups. In that case
            ' MAX is NULL and COALESCE supplies the text. GROUP BY combines all backup rows for
            ' the name into one row.
            clsSQLCommand1.CommandText = "SELECT T1.Name as DatabaseName, COALESCE(Convert(varchar(12), MAX(T2.backup_finish_date), 101),'Not Yet Taken') as LastBackUpTaken, COALESCE(Convert(varchar(12), MAX(T2.user_name), 101),'NA') as UserName FROM sys.sysdatabases T1 LEFT OUTER JOIN msdb.dbo.backupset T2 ON T2.database_name = T1.name where t1.name ='" & (clsCurrentSoftwareSettings.DBName & "").Replace("'", "''") & "' GROUP BY T1.Name ORDER BY T1.Name"
            clsSQLDataReader = clsSQLCommand1.ExecuteReader
            ' If DBName matches no database, no row is returned and reading the column throws, so
            ' the catch returns Nothing.
            clsSQLDataReader.Read()
            'Close data reader before returning var
            Dim RetVal As String = clsSQLDataReader("LastBackUpTaken")
            clsSQLDataReader.Close()
            Return RetVal
        Catch ex As Exception
            If clsSQLDataReader IsNot Nothing AndAlso Not clsSQLDataReader.IsClosed Then clsSQLDataReader.Close()
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure ID:" & ex.Message, ex.StackTrace.ToString)
            Return Nothing
        End Try
    End Function
#End Region

#Region "Email"
    ''' <summary>
    ''' Sets Syrotor_Config.DefaultEmailAccount to the given account ID and returns True when the
    ''' update runs. A failure is only logged, with no ErrorHasHappened event, and no exit row is
    ''' written on success.
    ''' </summary>
    Public Function SaveDefaultEmail(ByVal EmailAccount As Short) As Boolean

        'Procedure Id
        Dim ProcIDNum As Short = 2045
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        Try
            ' There is no WHERE clause, so every Syrotor_Config row is updated. GetDBConfig reads only
            ' the first row.
            clsSQLCommand1.CommandText = "Update Syrotor_Config set DefaultEmailAccount = " & EmailAccount.ToString.Trim
            clsSQLCommand1.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            Return False
        End Try
    End Function
#End Region

#End Region

    ''' <summary>
    ''' Returns the SQL Server clock from GETDATE(). This can differ from the local Now that
    ''' LogEvent stores. On error it returns Nothing, which for a DateTime means DateTime.MinValue.
    ''' That is the same value as the initial ReturnValue, so callers cannot tell an error from an
    ''' empty result.
    ''' </summary>
    Public Function GetDatabaseDateTime() As DateTime
        'Procedure Id
        Dim ProcIDNum As Short = 2047
        Dim clsSQLDataReader As SqlClient.SqlDataReader = Nothing
        Dim ReturnValue As DateTime = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        Try
            clsSQLCommand1.CommandText = "Select Getdate() as DatabaseDateTime "
            clsSQLDataReader = clsSQLCommand1.ExecuteReader
            clsSQLDataReader.Read()
            'Check if there are records and close data reader before returning var
            If clsSQLDataReader.HasRows Then
                ReturnValue = clsSQLDataReader("DatabaseDateTime")
            End If
            clsSQLDataReader.Close()
            Return ReturnValue
        Catch ex As Exception
            If clsSQLDataReader IsNot Nothing AndAlso Not clsSQLDataReader.IsClosed Then clsSQLDataReader.Close()
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            Return Nothing
        Finally
            ' Because the exit row is written in Finally, it is logged after both a successful
            ' read and a failure.
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Exiting proceedure", "")
        End Try
    End Function

    ''' <summary>
    ''' Stores the account ID that GetDBConfig later returns as EmailOnError. Returns True on
    ''' success, or False after logging a failure.
    ''' </summary>
    Public Function SaveErrorEmail(ByVal EmailAccount As Short) As Boolean

        'Procedure Id
        Dim ProcIDNum As Short = 2049
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        Try
            ' Like SaveDefaultEmail, this updates every Syrotor_Config row. The Short renders as
            ' digits only, so it needs no quoting.
            clsSQLCommand1.CommandText = "Update Syrotor_Config set EmailOnError = " & EmailAccount.ToString.Trim
            clsSQLCommand1.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            Return False
        End Try
    End Function


#Region "Lookups"

#Region "Email Servers"


    ''' <summary>
    ''' Loads every email account into a DataSet table named Syrotor_Config_EmailAccounts, with
    ''' display headings such as [ID No] and [Server Name]. The Password and SSLTSL columns are left
    ''' out, so this result cannot stand in for GetEmailAccountDetails.
    ''' </summary>
    Public Function GetAllEmailAccounts() As DataSet
        'Procedure Id
        Dim ProcIDNum As Short = 2051
        Dim sqlAdapter As SqlClient.SqlDataAdapter = Nothing
        Dim sqlDS As DataSet = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        Try
            sqlAdapter = New SqlClient.SqlDataAdapter("Select EmailIDNum as [ID No], Description, ServerName as [Server Name], PortNum as [Port No], Reply, AnonymousLogin as [Anonymous Login], UserName as [User Name] FROM Syrotor_Config_EmailAccounts", clsSQLConn1)
            sqlDS = New DataSet
            ' Fill opens clsSQLConn1 if it is closed and closes it again afterwards. If the
            ' connection is already open, Fill leaves it open, so the state of the shared
            ' connection is unchanged.
            sqlAdapter.Fill(sqlDS, "Syrotor_Config_EmailAccounts")
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Exiting proceedure", "")
            Return sqlDS
        Catch ex As Exception
            sqlAdapter.Dispose()
            sqlDS.Dispose()
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving email accounts ID:" & ProcIDNum.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads the account whose EmailIDNum matches and decrypts its password with GlobalCypherKey.
    ''' Joining text columns with "" turns a NULL into an empty string. AnonymousLogin and SSLTSL
    ''' are assigned directly, so a NULL in either throws and Nothing is returned. An ID with no row
    ''' also ends in the catch.
    ''' </summary>
    Public Function GetEmailAccountDetails(ByVal IDNum As Short) As SDL.EmailAccount
        'Procedure Id
        Dim ProcIDNum As Short = 2052
        Dim clsSQLDataReader As SqlClient.SqlDataReader = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        Dim RetVal As New SDL.EmailAccount
        Try
            clsSQLCommand1.CommandText = "SELECT * from Syrotor_Config_EmailAccounts WHERE EmailIDNum = " & IDNum.ToString
            clsSQLDataReader = clsSQLCommand1.ExecuteReader
            clsSQLDataReader.Read()
            RetVal.IDNum = clsSQLDataReader("EmailIDNum") & ""
            RetVal.Description = clsSQLDataReader("Description") & ""
            RetVal.ServerName = clsSQLDataReader("ServerName") & ""
            RetVal.PortNum = clsSQLDataReader("PortNum") & ""
            RetVal.Reply = clsSQLDataReader("Reply") & ""
            RetVal.UserName = clsSQLDataReader("UserName") & ""
            ' The stored value is the hex text EncryptData produced with GlobalCypherKey. After
            ' that key changes, older stored passwords no longer decrypt under the new one.
            RetVal.Password = DecryptData((clsSQLDataReader("Password") & ""), clsCurrentSoftwareSettings.GlobalCypherKey)
            RetVal.AnonymousLogin = clsSQLDataReader("AnonymousLogin")
            RetVal.UseSSLTSL = clsSQLDataReader("SSLTSL")
            'Close the Data Set
            clsSQLDataReader.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Exiting proceedure", "")
            Return RetVal
        Catch ex As Exception
            If clsSQLDataReader IsNot Nothing AndAlso Not clsSQLDataReader.IsClosed Then clsSQLDataReader.Close()
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving email account details ID:" & ProcIDNum.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' DefaultEmailAccount and EmailOnError in Syrotor_Config are not changed here and may still hold
    ''' this ID.
    ''' </summary>
    Public Function DeleteEmailAccount(ByVal IDNum As Short) As Boolean
        'Procedure Id
        Dim ProcIDNum As Short = 2053
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        Try
            ' IDNum is a Short, so it turns into digits only. An ID with no matching row deletes
            ' nothing and still returns True.
            clsSQLCommand1.CommandText = "DELETE FROM Syrotor_Config_EmailAccounts where EmailIDNum =" & IDNum
            clsSQLCommand1.ExecuteNonQuery()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Exiting proceedure", "")
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error deleting email account ID:" & ProcIDNum.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Inserts a new account when IDNum is 0 and otherwise updates the row with that EmailIDNum.
    ''' The password is encrypted again on every save, so callers must pass the plain password even
    ''' when it has not changed. An update that matches no row still returns True.
    ''' </summary>
    Public Function AddUpdateEmailAccount(ByVal AccountInfo As SDL.EmailAccount) As Boolean
        'Procedure Id
        Dim ProcIDNum As Short = 2054
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        ' A blank port is stored as "0". This runs before Try, so if PortNum is Nothing the
        ' exception leaves the method instead of producing False.
        If AccountInfo.PortNum.Trim = "" Then AccountInfo.PortNum = "0"
        Try

            If AccountInfo.IDNum = 0 Then 'New Account
                ' CInt turns True into -1 and False into 0. PortNum only has its apostrophes
                ' doubled, while the other text fields go through CleanUserString, which also
                ' removes "(None)".
                clsSQLCommand1.CommandText = "INSERT INTO Syrotor_Config_EmailAccounts (Description, ServerName, PortNum, Reply, AnonymousLogin,SSLTSL, UserName, Password) VALUES ('" & CleanUserString(AccountInfo.Description) & "','" & CleanUserString(AccountInfo.ServerName) & "','" & _
                    AccountInfo.PortNum.Replace("'", "''") & "','" & CleanUserString(AccountInfo.Reply) & "'," & CInt(AccountInfo.AnonymousLogin) & "," & CInt(AccountInfo.UseSSLTSL) & ",'" & CleanUserString(AccountInfo.UserName) & "','" & EncryptData(AccountInfo.Password, clsCurrentSoftwareSettings.GlobalCypherKey) & "')"
            Else
                ' The update overwrites all eight stored fields of the matched row, including the
                ' newly encrypted password.
                clsSQLCommand1.CommandText = "UPDATE Syrotor_Config_EmailAccounts SET Description ='" & CleanUserString(AccountInfo.Description) & "', ServerName ='" & CleanUserString(AccountInfo.ServerName) & "', PortNum ='" & _
                 AccountInfo.PortNum.Replace("'", "''") & "', Reply ='" & CleanUserString(AccountInfo.Reply) & "', AnonymousLogin =" & CInt(AccountInfo.AnonymousLogin) & ", UserName ='" & CleanUserString(AccountInfo.UserName) & "', Password ='" & EncryptData(AccountInfo.Password, clsCurrentSoftwareSettings.GlobalCypherKey) & "', SSLTSL = " & CInt(AccountInfo.UseSSLTSL) & " where EmailIDNum =" & CInt(AccountInfo.IDNum)
            End If

            clsSQLCommand1.ExecuteNonQuery()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Exiting proceedure", "")
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating email account ID:" & ProcIDNum.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the largest EmailIDNum in the table. If the table is empty, MAX gives NULL, the
    ''' conversion to Short throws, and the catch returns Nothing, which is 0 for a Short.
    ''' </summary>
    Public Function FindLastEmailAdded() As Short
        'Procedure Id
        Dim ProcIDNum As Short = 2054
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        Dim clsSQLDataReader As SqlClient.SqlDataReader = Nothing
        Try
            clsSQLCommand1.CommandText = "SELECT Max(EmailIDNum)as lastID from Syrotor_Config_EmailAccounts"
            clsSQLDataReader = clsSQLCommand1.ExecuteReader
            clsSQLDataReader.Read()
            ' The return value is read here, before Finally closes the reader, so the column is
            ' still available.
            Return clsSQLDataReader("LastID")
        Catch ex As Exception
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error update FTP server ID:" & ProcIDNum.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        Finally
            ' Finally closes the reader on both the success path and the error path.
            If clsSQLDataReader IsNot Nothing Then clsSQLDataReader.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Exiting proceedure", "")
        End Try
    End Function


#End Region

#End Region

#Region "Reports Module"
#Region "RPT Groups"
    ''' <summary>
    ''' Loads every report group into a DataSet table named Syrotor_RPT_Group, renaming RPTGrpIDNum
    ''' to [ID Num] and GrpName to Name. Its adapter use, disposal on failure and error event follow
    ''' the same pattern as GetAllEmailAccounts.
    ''' </summary>
    Public Function GetAllRPTGroups() As DataSet
        'Procedure Id
        Dim ProcIDNum As Short = 2100
        Dim sqlDS As DataSet = Nothing
        Dim sqlAdapter As SqlClient.SqlDataAdapter = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        Try
            sqlAdapter = New SqlClient.SqlDataAdapter("Select RPTGrpIDNum as [ID Num],GrpName as Name, Description, PublicDisplay from Syrotor_RPT_Group", clsSQLConn1)
            sqlDS = New DataSet
            sqlAdapter.Fill(sqlDS, "Syrotor_RPT_Group")
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Exiting proceedure", "")
            Return sqlDS
        Catch ex As Exception
            sqlAdapter.Dispose()
            sqlDS.Dispose()
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving report groups ID:" & ProcIDNum.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads one report group by RPTGrpIDNum. Unlike GetEmailAccountDetails, text columns are
    ''' assigned without joining them to "", so a NULL GRPName or Description throws. That case
    ''' returns Nothing, and so does an ID with no row.
    ''' </summary>
    Public Function GetRPTGrpDetails(ByVal IDNum As Short) As SDL.RPTGroup
        'Procedure Id
        Dim ProcIDNum As Short = 2101
        Dim clsSQLDataReader As SqlClient.SqlDataReader = Nothing
        Dim RetVal As New SDL.RPTGroup
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        Try
            clsSQLCommand1.CommandText = "SELECT * from Syrotor_RPT_Group WHERE RPTGrpIDNum = " & IDNum.ToString
            clsSQLDataReader = clsSQLCommand1.ExecuteReader
            clsSQLDataReader.Read()
            RetVal.IDNum = clsSQLDataReader("RPTGrpIDNum")
            RetVal.GrpName = clsSQLDataReader("GRPName")
            RetVal.Description = clsSQLDataReader("Description")
            RetVal.PublicGrp = clsSQLDataReader("PublicDisplay")
            clsSQLDataReader.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Exiting proceedure", "")
            Return RetVal
        Catch ex As Exception

            If clsSQLDataReader IsNot Nothing AndAlso Not clsSQLDataReader.IsClosed Then clsSQLDataReader.Close()
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving report group details ID:" & ProcIDNum.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Removes the report group with this ID. Like DeleteEmailAccount, it returns True even when no
    ''' row matched.
    ''' </summary>
    Public Function DeleteRPTGroup(ByVal IDNum As Short) As Boolean
        'Procedure Id
        Dim ProcIDNum As Short = 2102
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        Try
            clsSQLCommand1.CommandText = "DELETE FROM Syrotor_RPT_Group where RPTGrpIDNum =" & IDNum
            clsSQLCommand1.ExecuteNonQuery()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Exiting proceedure", "")
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error deleting report group ID:" & ProcIDNum.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' An IDNum of 0 inserts a new group, and any other value updates the group with that
    ''' RPTGrpIDNum. Name and description go through CleanUserString, so a name typed as "(None)" is
    ''' stored as an empty string.
    ''' </summary>
    Public Function AddUpdateRPTGroup(ByVal RPTGrpInfo As SDL.RPTGroup) As Boolean
        'Procedure Id
        Dim ProcIDNum As Short = 2103
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Entering proceedure", "")
        Try
            If RPTGrpInfo.IDNum = 0 Then 'New Account
                clsSQLCommand1.CommandText = "INSERT INTO Syrotor_RPT_Group (PublicDisplay,GRPName,Description) Values(" & RPTGrpInfo.PublicGrp & ",'" & CleanUserString(RPTGrpInfo.GrpName) & "','" & CleanUserString(RPTGrpInfo.Description) & "')"
            Else
                ' The WHERE clause matches on CInt(IDNum). An ID with no matching row changes
                ' nothing, and the method still returns True.
                clsSQLCommand1.CommandText = "UPDATE Syrotor_RPT_Group SET PublicDisplay = " & RPTGrpInfo.PublicGrp & ", GRPName ='" & CleanUserString(RPTGrpInfo.GrpName) & _
                                             "', Description ='" & CleanUserString(RPTGrpInfo.Description) & "' WHERE RPTGrpIDNum =" & CInt(RPTGrpInfo.IDNum)
            End If

            clsSQLCommand1.ExecuteNonQuery()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", ProcIDNum, "Exiting proceedure", "")
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", ProcIDNum, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating report group ID:" & ProcIDNum.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function


#End Region
#End Region


End Class
