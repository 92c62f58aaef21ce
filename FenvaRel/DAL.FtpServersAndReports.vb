' Reads and writes FTP server accounts, report definitions and each report's database connection
' settings in SQL Server for the DAL class. Nearly every method reuses the shared clsSQLCommand1:
' it sets CommandText and, where needed, clears and refills Parameters, so one call has to finish
' before the next starts. Grid listings instead go through a SqlDataAdapter on clsSQLConn1.
' Passwords are encrypted with EncryptData on the way in and decrypted with DecryptData on the way
' out, both keyed by GlobalCypherKey. On failure a method logs through LogEvent, raises
' ErrorHasHappened and returns False, Nothing or its type's default instead of throwing; inserting
' an FTP server and then calling FindLastFTPServerAdded gives back the highest, newest ID.
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports SDL

Partial Public Class DAL

#Region " GlobalVariables "

#End Region

#Region " FTP Servers Accounts "
    ''' <summary>
    ''' Copies the row for IDNum into an FTPServer, appending "" to the text columns so a DBNull
    ''' becomes an empty string. When no row matches, reading a column throws, so control goes to
    ''' the error path, which logs, raises ErrorHasHappened and falls out of the function with its
    ''' type's default value.
    ''' </summary>
    Public Function GetFTPServerDetails(ByVal IDNum As Short) As FTPServer
        Const cintActionID As Short = 2150
        ' Entry and exit are logged only at SystemLogLevel.OMG. Errors are logged at every
        ' level.
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Entering proceedure", "")
        Dim myreader As SqlDataReader = Nothing
        Dim tempFTP As FTPServer
        Try
            ' IDNum is a Short, so only digits and a possible minus sign are concatenated into the
            ' SQL.
            clsSQLCommand1.CommandText = "SELECT * from Syrotor_Config_FTP WHERE FTPIDNum = " & IDNum
            myreader = clsSQLCommand1.ExecuteReader
            myreader.Read()
            tempFTP.Description = myreader("Description") & ""
            tempFTP.IDNum = myreader("FTPIDNum") & ""
            tempFTP.ServerName = myreader("ServerName") & ""
            tempFTP.PortNum = myreader("PortNum") & ""
            tempFTP.DefaultPath = myreader("DefaultPath") & ""
            tempFTP.UserName = myreader("UserName") & ""
            ' The column holds the text written by AddUpdateFTPServer through EncryptData, so the
            ' same GlobalCypherKey must be in force for the original password to come back.
            tempFTP.Password = DecryptData(myreader("Password") & "", clsCurrentSoftwareSettings.GlobalCypherKey)
            ' These three columns get no "" suffix, so a DBNull in any of them fails the
            ' conversion and goes to the error path; TransMode is cast to the TransferType enum.
            tempFTP.AnonymousLogin = myreader("AnonymousLogin")
            tempFTP.TransferMode = CType(myreader("TransMode"), TransferType)
            tempFTP.SecurityMode = myreader("SecurityMode")
            Return tempFTP
        Catch ex As Exception
            If myreader IsNot Nothing AndAlso myreader.IsClosed = False Then myreader.Close()
            LogEvent(0, "DAL", cintActionID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving FTP server details ID:" & cintActionID.ToString, ex.Message, ex.StackTrace.ToString, False)
        Finally
            ' Finally closes the reader on the success path, after the Return value has been
            ' built, as well as on the error path.
            If myreader IsNot Nothing Then myreader.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns True whenever the statement runs, even if no row had that ID, because the
    ''' affected-row count from ExecuteNonQuery is not checked.
    ''' </summary>
    Public Function DeleteFTPServer(ByVal IDNum As Short) As Boolean
        Const cintActionID As Short = 2152
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Entering proceedure", "")
        Try
            clsSQLCommand1.CommandText = "DELETE FROM Syrotor_Config_FTP where FTPIDNum =" & IDNum
            clsSQLCommand1.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", cintActionID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error deleting FTP server account ID:" & cintActionID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills a table named "Syrotor_Config_FTP" with display-ready aliases such as [ID No].
    ''' Password, TransMode and SecurityMode are not selected, so the listing carries no
    ''' credentials. Fill opens clsSQLConn1 itself if it is closed and restores its state
    ''' afterwards.
    ''' </summary>
    Public Function GetAllFTPServers() As System.Data.DataSet
        Const cintActionID As Short = 2153
        Dim myReader As SqlDataAdapter = Nothing
        Dim myDataSet As DataSet = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Entering proceedure", "")
        Try
            myReader = New SqlDataAdapter("Select FTPIDNum as [ID No], Description, ServerName as [Server Name], PortNum as [Port No], DefaultPath as [Default Path], AnonymousLogin as [Anonymous Login], UserName as [User Name] FROM Syrotor_Config_FTP", clsSQLConn1)
            myDataSet = New DataSet
            myReader.Fill(myDataSet, "Syrotor_Config_FTP")
            Return myDataSet
        Catch ex As Exception
            myReader.Dispose()
            myDataSet.Dispose()
            LogEvent(0, "DAL", cintActionID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving FTP server accounts ID:" & cintActionID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' An IDNum of 0 means a new account: FTPIDNum is left out of the INSERT column list, so the
    ''' database assigns it. Any other value updates that row, and an ID that does not exist updates
    ''' nothing yet still returns True.
    ''' </summary>
    Public Function AddUpdateFTPServer(ByVal FTPServerInfo As FTPServer) As Boolean
        Const cintActionID As Short = 2154
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Entering proceedure", "")
        Try
            ' Clearing before and again in Finally keeps parameters left by another method from
            ' reaching this command, and these from reaching the next one.
            clsSQLCommand1.Parameters.Clear()
            If FTPServerInfo.IDNum = 0 Then
                clsSQLCommand1.CommandText = "INSERT INTO Syrotor_Config_FTP (Description,ServerName,DefaultPath,PortNum,AnonymousLogin,UserName,Password,TransMode,SecurityMode) VALUES (" _
                    & "@Description,@ServerName,@DefaultPath,@PortNum,@AnonymousLogin,@UserName,@Password,@TransMode,@SecurityMode)"
            Else
                clsSQLCommand1.CommandText = "UPDATE Syrotor_Config_FTP SET " _
                    & " Description =@Description" _
                    & ", ServerName =@ServerName" _
                    & ", PortNum =@PortNum" _
                    & ", DefaultPath =@DefaultPath" _
                    & ", AnonymousLogin =@AnonymousLogin" _
                    & ", UserName =@UserName" _
                    & ", Password =@Password" _
                    & ",TransMode =@TransMode" _
                    & ", SecurityMode =@SecurityMode" _
                    & " where FTPIDNum =" & FTPServerInfo.IDNum
            End If
            ' AddTextParameter sends Nothing as an empty string; PortNum also goes through it, so
            ' it is bound as text.
            AddTextParameter("@Description", FTPServerInfo.Description)
            AddTextParameter("@ServerName", FTPServerInfo.ServerName)
            AddTextParameter("@DefaultPath", FTPServerInfo.DefaultPath)
            AddTextParameter("@PortNum", FTPServerInfo.PortNum)
            ' These three are bound with their own .NET types rather than converted to strings,
            ' and AddWithValue infers the SQL type from each value.
            clsSQLCommand1.Parameters.AddWithValue("@AnonymousLogin", FTPServerInfo.AnonymousLogin)
            AddTextParameter("@UserName", FTPServerInfo.UserName)
            ' Stored encrypted; GetFTPServerDetails reverses this with DecryptData and the same
            ' key.
            AddTextParameter("@Password", EncryptData(FTPServerInfo.Password, clsCurrentSoftwareSettings.GlobalCypherKey))
            clsSQLCommand1.Parameters.AddWithValue("@TransMode", FTPServerInfo.TransferMode)
            clsSQLCommand1.Parameters.AddWithValue("@SecurityMode", FTPServerInfo.SecurityMode)

            clsSQLCommand1.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", cintActionID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error update FTP server ID:" & cintActionID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        Finally
            clsSQLCommand1.Parameters.Clear()
        End Try
    End Function
    ''' <summary>
    ''' Returns MAX(FTPIDNum), which after an insert by AddUpdateFTPServer is the new account's ID.
    ''' On an empty table MAX yields NULL; converting that DBNull to Short throws, and the error
    ''' path returns Nothing, which is 0 for a Short.
    ''' </summary>
    Public Function FindLastFTPServerAdded() As Short
        Const cintActionID As Short = 2154
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Entering proceedure", "")
        Dim myReader As SqlDataReader = Nothing
        Try
            clsSQLCommand1.CommandText = "SELECT Max(FTPIDNum)as lastID from Syrotor_Config_FTP"
            myReader = clsSQLCommand1.ExecuteReader
            myReader.Read()
            ' The column is aliased lastID but read as "LastID"; the reader falls back to a
            ' case-insensitive name match, so this still resolves.
            Return myReader("LastID")
        Catch ex As Exception
            LogEvent(0, "DAL", cintActionID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error update FTP server ID:" & cintActionID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        Finally
            If myReader IsNot Nothing Then myReader.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Exiting proceedure", "")
        End Try
    End Function
#End Region

#Region " Reports "
    ''' <summary>
    ''' The WHERE clause acts as an inner join on RPTGrpIDNum, so a report whose group row is
    ''' missing is left out, and RptIDNum &gt; 0 drops rows with zero or negative IDs. Unlike the
    ''' overload below, the columns keep their raw names.
    ''' </summary>
    Public Function GetAllRPT() As System.Data.DataSet
        Const cintActionID As Short = 2200
        Dim myReader As SqlDataAdapter = Nothing
        Dim myDataSet As DataSet = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Entering proceedure", "")
        Try
            myReader = New SqlDataAdapter("Select Syrotor_RPT.RptIDNum , Syrotor_RPT.Name, Syrotor_RPT.Description, Syrotor_RPT_Group.GRPName " _
                & "FROM Syrotor_RPT, Syrotor_RPT_Group " _
                & "where Syrotor_RPT_Group.RPTGrpIDNum = Syrotor_RPT.RPTGrpIDNum and Syrotor_RPT.RptIDNum >0", clsSQLConn1)
            myDataSet = New DataSet
            myReader.Fill(myDataSet, "Syrotor_RPT")
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Exiting proceedure", "")

            Return myDataSet
        Catch ex As Exception
            myReader.Dispose()
            myDataSet.Dispose()
            LogEvent(0, "DAL", cintActionID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving reports ID:" & cintActionID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same join and filters, narrowed to one group, with display aliases [ID No] and [Report
    ''' Group].
    ''' </summary>
    Public Function GetAllRPT(ByVal GrpIDNum As Short) As System.Data.DataSet
        Const cintActionID As Short = 2201
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Entering proceedure", "")
        Dim myReader As SqlDataAdapter = Nothing
        Dim myDataSet As DataSet = Nothing
        Try
            myReader = New SqlDataAdapter("Select Syrotor_RPT.RptIDNum as [ID No], Syrotor_RPT.Name, Syrotor_RPT.Description, Syrotor_RPT_Group.GRPName as [Report Group] " _
                & "FROM Syrotor_RPT, Syrotor_RPT_Group " _
                & "where Syrotor_RPT_Group.RPTGrpIDNum = Syrotor_RPT.RPTGrpIDNum and Syrotor_RPT.RptIDNum >0 and Syrotor_RPT.RPTGrpIDNum =" & GrpIDNum.ToString, clsSQLConn1)
            myDataSet = New DataSet
            myReader.Fill(myDataSet, "Syrotor_RPT")
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Exiting proceedure", "")

            Return myDataSet
        Catch ex As Exception
            myReader.Dispose()
            myDataSet.Dispose()
            LogEvent(0, "DAL", cintActionID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving reports ID:" & cintActionID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Insert-or-update keyed by a caller-chosen ID. If no row has RPTInfo.IDNum, a stub row
    ''' holding only that ID is inserted; then a single UPDATE fills the remaining columns whether
    ''' the row is new or old.
    ''' </summary>
    Public Function PutRptMain(ByVal RPTInfo As Report) As Boolean
        Const cintActionID As Short = 2202
        Dim myReader As SqlDataReader = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Entering proceedure", "")
        Try
            clsSQLCommand1.CommandText = "Select * from Syrotor_RPT where RptIDNum =" & RPTInfo.IDNum.ToString
            myReader = clsSQLCommand1.ExecuteReader()
            myReader.Read()

            ' HasRows tells whether the query returned any row, regardless of what Read returned.
            If Not myReader.HasRows Then
                ' The reader has to be closed before ExecuteNonQuery runs on the same connection,
                ' because a connection allows only one open reader unless multiple active result
                ' sets are enabled.
                myReader.Close()
                clsSQLCommand1.CommandText = "Insert into Syrotor_RPT (RptIDNum) values(" & RPTInfo.IDNum.ToString & ")"
                clsSQLCommand1.ExecuteNonQuery()
            Else
                myReader.Close()
            End If

            ' The two numeric IDs are concatenated into the SQL; only the four text fields are
            ' bound as parameters.
            clsSQLCommand1.CommandText = _
                "Update Syrotor_RPT " _
                & "set RptGrpIDNum = " & RPTInfo.RPTGrpIDNum.ToString.Trim _
                & ",LocalPath =@LocalPath" _
                & ",ClientPath =@ClientPath" _
                & ",Name =@Name" _
                & ",Description =@Description" _
                & " Where RptIDNum =" & RPTInfo.IDNum.ToString.Trim
            ' Clearing here drops any parameters still on the shared command before this UPDATE's
            ' four are added.
            clsSQLCommand1.Parameters.Clear()
            AddTextParameter("@LocalPath", RPTInfo.Path)
            AddTextParameter("@ClientPath", RPTInfo.PublicPath)
            AddTextParameter("@Name", RPTInfo.Name)
            AddTextParameter("@Description", RPTInfo.Description)

            clsSQLCommand1.ExecuteNonQuery()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Exiting proceedure", "")
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso myReader.IsClosed = False Then myReader.Close()
            LogEvent(0, "DAL", cintActionID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating report ID:" & cintActionID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        Finally
            clsSQLCommand1.Parameters.Clear()
        End Try
    End Function
    ''' <summary>
    ''' Starts from an empty Report. When no row matches, that empty object is returned; if several
    ''' match, the last row read wins. Columns are read without a "" suffix, so a DBNull in any of
    ''' them throws, and the catch has no Return, so the function yields its type's default.
    ''' </summary>
    Public Function GetRptMain(ByVal RptIDNum As Short) As Report
        Const cintActionID As Short = 2203
        Dim myReader As SqlDataReader = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Entering proceedure", "")
        Try
            Dim tempRPT As New Report
            clsSQLCommand1.CommandText = "Select * from SYROTOR_RPT where RptIDNum =" & RptIDNum.ToString.Trim
            myReader = clsSQLCommand1.ExecuteReader()

            While myReader.Read
                tempRPT.IDNum = myReader("RptIDNum")
                tempRPT.RPTGrpIDNum = myReader("RPTGrpIDNum")
                tempRPT.Path = myReader("LocalPath")
                tempRPT.PublicPath = myReader("ClientPath")
                tempRPT.Name = myReader("Name")
                tempRPT.Description = myReader("Description")
            End While
            myReader.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Exiting proceedure", "")
            Return tempRPT
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            LogEvent(0, "DAL", cintActionID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving report record ID:" & cintActionID.ToString, ex.Message, ex.StackTrace.ToString, False)
        End Try
    End Function
    ''' <summary>
    ''' Replaces every connection row of a report. It deletes all of them first, then inserts one
    ''' row per array element with TempRecord set to 1. An empty array (UBound -1) leaves the report
    ''' with no rows. A Nothing array makes UBound throw after the delete has already run. The steps
    ''' share no transaction, so a failure partway keeps the delete and any rows already inserted,
    ''' and the method returns False.
    ''' </summary>
    Public Function PutAllConnectionData(ByVal RPTIDNum As Short, ByVal ConnInfo() As CRConnectionInfo) As Boolean
        Const cintActionID As Short = 2204
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Entering proceedure", "")
        Try
            clsSQLCommand1.CommandText = "Delete from Syrotor_RPT_Conn where RPTIdNum = " & RPTIDNum.ToString.Trim
            clsSQLCommand1.ExecuteNonQuery()

            For i As Short = 0 To UBound(ConnInfo)
                ' Only Password is guarded here, because .Trim on Nothing would throw. The change
                ' is written back into the caller's array element, and a Nothing in any other text
                ' field still throws at its .Trim below.
                If ConnInfo(i).Password = Nothing Then ConnInfo(i).Password = ""
                ' ConnectionNum and IntegradedSecurity are concatenated as text; the other values
                ' are bound as parameters.
                clsSQLCommand1.CommandText = "Insert into Syrotor_RPT_Conn (RptIDNum,TempRecord,Source,ConnName,ConnNum,ServerName,DBName,IntSec,UserID,Password) " _
                    & "Values(" & RPTIDNum.ToString.Trim _
                    & ",1,@Source" _
                    & ",@ConnName" _
                    & "," & ConnInfo(i).ConnectionNum.ToString.Trim _
                    & ",@ServerName" _
                    & ",@DBName" _
                    & "," & ConnInfo(i).IntegradedSecurity.ToString.Trim _
                    & ",@UserID" _
                    & ",@Password" _
                    & ")"
                clsSQLCommand1.Parameters.Clear()
                AddTextParameter("@Source", ConnInfo(i).Source.Trim)
                AddTextParameter("@ConnName", ConnInfo(i).ConnectionName.Trim)
                AddTextParameter("@ServerName", ConnInfo(i).ServerName.Trim)
                AddTextParameter("@DBName", ConnInfo(i).DatabaseName.Trim)
                AddTextParameter("@UserID", ConnInfo(i).UserName.Trim)
                ' The password is trimmed before encryption, so leading and trailing spaces are
                ' not stored.
                AddTextParameter("@Password", EncryptData(ConnInfo(i).Password.Trim, clsCurrentSoftwareSettings.GlobalCypherKey))
                clsSQLCommand1.ExecuteNonQuery()
            Next

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Exiting proceedure", "")
            Return True
        Catch ex As Exception
            LogEvent(0, "DAL", cintActionID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating connection data ID:" & cintActionID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        Finally
            clsSQLCommand1.Parameters.Clear()
        End Try
    End Function
    ''' <summary>
    ''' Builds the array by growing it one element per row, with K counting rows: three rows give
    ''' ReDim to 0, then 1, then 2, and a length of 3. With no rows the array is never dimensioned,
    ''' so Nothing is returned rather than an empty array, and callers must check for Nothing before
    ''' using UBound.
    ''' </summary>
    Public Function GetAllConnectionData(ByVal RptIDNum As Short) As CRConnectionInfo()
        Const cintActionID As Short = 2205
        Dim myReader As SqlDataReader = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Entering proceedure", "")
        Try
            Dim tempConnInfo() As CRConnectionInfo = Nothing
            Dim K As Short = 0
            clsSQLCommand1.CommandText = "Select * from Syrotor_RPT_Conn where RPTIdNum = " & RptIDNum.ToString.Trim
            myReader = clsSQLCommand1.ExecuteReader

            While myReader.Read
                ReDim Preserve tempConnInfo(K)
                tempConnInfo(K).ConnectionName = myReader("ConnName")
                tempConnInfo(K).ConnectionNum = myReader("ConnNum")
                tempConnInfo(K).Source = myReader("Source")
                tempConnInfo(K).ServerName = myReader("ServerName")
                tempConnInfo(K).DatabaseName = myReader("DBName")
                tempConnInfo(K).IntegradedSecurity = myReader("IntSec")
                tempConnInfo(K).UserName = myReader("UserID")
                ' Reverses the EncryptData applied by PutAllConnectionData, using the same
                ' GlobalCypherKey.
                tempConnInfo(K).Password = DecryptData(myReader("Password"), clsCurrentSoftwareSettings.GlobalCypherKey)
                K += 1
            End While
            myReader.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Exiting proceedure", "")
            Return tempConnInfo
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso myReader.IsClosed = False Then myReader.Close()
            LogEvent(0, "DAL", cintActionID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving connection data ID:" & cintActionID.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Looks up one connection by report, Source, ConnName and ConnNum. Source and ConnName are
    ''' trimmed before matching, just as PutAllConnectionData trims them when storing. No match
    ''' returns an empty CRConnectionInfo and several matches return the last row read; on error the
    ''' catch has no Return, so the function yields its type's default.
    ''' </summary>
    Public Function GetConnectionData(ByVal RPTIDNum As Short, ByVal Source As String, ByVal ConnName As String, ByVal ConnNum As Single) As CRConnectionInfo
        Const cintActionID As Short = 2206
        Dim myReader As SqlDataReader = Nothing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Entering proceedure", "")
        Try
            Dim tempConnInfo As New CRConnectionInfo
            clsSQLCommand1.CommandText = "Select * from Syrotor_RPT_Conn" _
                & " where RPTIdNum = " & RPTIDNum.ToString.Trim _
                & " and Source =@Source" _
                & " and ConnName =@ConnName" _
                & " and ConnNum =" & ConnNum.ToString.Trim
            clsSQLCommand1.Parameters.Clear()
            AddTextParameter("@Source", Source.Trim)
            AddTextParameter("@ConnName", ConnName.Trim)

            myReader = clsSQLCommand1.ExecuteReader
            While myReader.Read
                tempConnInfo.ConnectionName = myReader("ConnName")
                tempConnInfo.ConnectionNum = myReader("ConnNum")
                tempConnInfo.Source = myReader("Source")
                tempConnInfo.ServerName = myReader("ServerName")
                tempConnInfo.DatabaseName = myReader("DBName")
                tempConnInfo.IntegradedSecurity = myReader("IntSec")
                tempConnInfo.UserName = myReader("UserID")
                tempConnInfo.Password = DecryptData(myReader("Password"), clsCurrentSoftwareSettings.GlobalCypherKey)
            End While
            myReader.Close()
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then LogEvent(0, "DAL", cintActionID, "Exiting proceedure", "")
            Return tempConnInfo
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso myReader.IsClosed = False Then myReader.Close()
            LogEvent(0, "DAL", cintActionID, "Error in proceedure: " & ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving connection data ID:" & cintActionID.ToString, ex.Message, ex.StackTrace.ToString, False)
        Finally
            clsSQLCommand1.Parameters.Clear()
        End Try
    End Function
    ''' <summary>
    ''' Binds a string parameter on the shared command and substitutes "" for Nothing, because a
    ''' parameter whose Value is Nothing counts as not supplied when the command runs.
    ''' </summary>
    Private Sub AddTextParameter(ByVal Name As String, ByVal Value As String)
        clsSQLCommand1.Parameters.AddWithValue(Name, If(Value, ""))
    End Sub
#End Region

End Class
