' Reads the version 5 configuration tables Parms, FTP, SMTP, MultiDest and CustomSched through the
' shared ImportSQLCommand1 and copies each row into V5 records. It then converts FTP servers into
' SDL.FTPServer entries saved through BelrotroSettings. Each Get method reuses ImportSQLCommand1
' by replacing its CommandText, and on success closes its reader before returning, so the queries
' run one after another. The array readers grow their result one row at a time and return Nothing
' both for an empty table and when any step throws. LoadV5FTPServers chains
' GetAllVersion5FTPservers with the save calls and logs progress to lstImportDetails, while
' FindMasterClientID scans the user list on its own.
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Math
Imports FenvaRel
Imports FenvaRel.SDL
Imports V5Encryption
Partial Public Class DBUtility
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Returns one V5Parms per Parms row, in reader order. The result is Nothing both when the
    ''' table has no rows and when any read or conversion throws, so callers cannot tell the two
    ''' cases apart from the result alone.
    ''' </summary>
    Public Function GetAllVersion5Parameters() As V5Parms()
        Dim AllPArms() As V5Parms = Nothing
        ' Declared outside the Try so the Catch block can close a reader that was opened before
        ' the failure.
        Dim ver5ReportsReader As IDataReader = Nothing
        Try
            ImportSQLCommand1.CommandText = "select * from Parms"
            ver5ReportsReader = ImportSQLCommand1.ExecuteReader()

            Do While ver5ReportsReader.Read()
                ' Grows the array by one slot per row, so the current row always sits at UBound.
                ' The first row creates index 0 and each later row copies into a larger array. For
                ' three rows the upper bound goes 0, 1, 2.
                If AllPArms Is Nothing Then
                    ReDim AllPArms(0)
                Else
                    ReDim Preserve AllPArms(UBound(AllPArms) + 1)
                End If
                ' Null columns are skipped, so the field keeps the default value it got from the
                ' ReDim. Text columns are trimmed of padding.
                If IsDBNull(ver5ReportsReader("JobNumber")) = False Then AllPArms(UBound(AllPArms)).IDNum = ver5ReportsReader("JobNumber").ToString.Trim
                If IsDBNull(ver5ReportsReader("ParmName")) = False Then AllPArms(UBound(AllPArms)).ParmName = ver5ReportsReader("ParmName").ToString.Trim
                If IsDBNull(ver5ReportsReader("ParmType")) = False Then AllPArms(UBound(AllPArms)).ParmType = ver5ReportsReader("ParmType").ToString.Trim
                ' ParmType picks which value columns apply. D reads the single ParmValue, R reads
                ' the RStart, REnd and RType range columns, and any other type leaves all four
                ' unset.
                If AllPArms(UBound(AllPArms)).ParmType = "D" Then
                    If IsDBNull(ver5ReportsReader("ParmValue")) = False Then AllPArms(UBound(AllPArms)).ParmValue = ver5ReportsReader("ParmValue").ToString.Trim
                ElseIf AllPArms(UBound(AllPArms)).ParmType = "R" Then
                    ' RStart and REnd are assigned without ToString, so the raw column value must
                    ' convert to the field's type. A value that cannot convert raises, and the
                    ' whole call ends in the Catch.
                    If IsDBNull(ver5ReportsReader("RStart")) = False Then AllPArms(UBound(AllPArms)).RStart = ver5ReportsReader("RStart")
                    If IsDBNull(ver5ReportsReader("REnd")) = False Then AllPArms(UBound(AllPArms)).REnd = ver5ReportsReader("REnd")
                    If IsDBNull(ver5ReportsReader("RType")) = False Then AllPArms(UBound(AllPArms)).RType = ver5ReportsReader("RType").trim
                End If
                ' The variance columns and the Dynam columns are read for every parameter type,
                ' not only for D or R.
                If IsDBNull(ver5ReportsReader("VariType")) = False Then AllPArms(UBound(AllPArms)).VariType = ver5ReportsReader("VariType").trim
                If IsDBNull(ver5ReportsReader("VariAmount")) = False Then AllPArms(UBound(AllPArms)).VariAmount = ver5ReportsReader("VariAmount")
                If IsDBNull(ver5ReportsReader("VariType2")) = False Then AllPArms(UBound(AllPArms)).VariType2 = ver5ReportsReader("VariType2").Trim
                If IsDBNull(ver5ReportsReader("VariAmount2")) = False Then AllPArms(UBound(AllPArms)).VariAmount2 = ver5ReportsReader("VariAmount2")
                ' Dynam values are stored as the reader returns them, without the trimming applied
                ' to the text columns above.
                If IsDBNull(ver5ReportsReader("DynamODBC")) = False Then AllPArms(UBound(AllPArms)).DynamODBC = ver5ReportsReader("DynamODBC")
                If IsDBNull(ver5ReportsReader("DynamUID")) = False Then AllPArms(UBound(AllPArms)).DynamUID = ver5ReportsReader("DynamUID")
                If IsDBNull(ver5ReportsReader("DynamPW")) = False Then AllPArms(UBound(AllPArms)).DynamPW = ver5ReportsReader("DynamPW")
                If IsDBNull(ver5ReportsReader("DynamTable")) = False Then AllPArms(UBound(AllPArms)).DynamTable = ver5ReportsReader("DynamTable")
                If IsDBNull(ver5ReportsReader("DynamField")) = False Then AllPArms(UBound(AllPArms)).DynamField = ver5ReportsReader("DynamField")
                If IsDBNull(ver5ReportsReader("DynamFilterField")) = False Then AllPArms(UBound(AllPArms)).DynamFilterField = ver5ReportsReader("DynamFilterField")
                If IsDBNull(ver5ReportsReader("DynamFilterCondition")) = False Then AllPArms(UBound(AllPArms)).DynamFilterCondition = ver5ReportsReader("DynamFilterCondition")
                If IsDBNull(ver5ReportsReader("DynamFilterText")) = False Then AllPArms(UBound(AllPArms)).DynamFilterText = ver5ReportsReader("DynamFilterText")
            Loop
            ' Releases the reader before the array is returned, so ImportSQLCommand1 is free for
            ' the next query.
            ver5ReportsReader.Close()
            Return AllPArms
        Catch ex As Exception
            ' The reader is still Nothing if ExecuteReader itself failed, hence the check before
            ' closing.
            If ver5ReportsReader IsNot Nothing Then ver5ReportsReader.Close()
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Uses the same grow-by-one array and null-skipping pattern over the FTP table. An empty table
    ''' gives Nothing, and so does any error.
    ''' </summary>
    Public Function GetAllVersion5FTPservers() As V5FtpServers()
        Dim AllFTp() As V5FtpServers = Nothing
        Try
            ImportSQLCommand1.CommandText = "select * from FTP "
            Dim ver5FTPReader = ImportSQLCommand1.ExecuteReader()

            Do While ver5FTPReader.Read()
                If AllFTp Is Nothing Then
                    ReDim AllFTp(0)
                Else
                    ReDim Preserve AllFTp(UBound(AllFTp) + 1)
                End If
                If IsDBNull(ver5FTPReader("FTPName")) = False Then AllFTp(UBound(AllFTp)).Name = ver5FTPReader("FTPName").ToString.Trim
                If IsDBNull(ver5FTPReader("Address")) = False Then AllFTp(UBound(AllFTp)).Address = ver5FTPReader("Address").ToString.Trim
                If IsDBNull(ver5FTPReader("Path")) = False Then AllFTp(UBound(AllFTp)).Path = ver5FTPReader("Path").ToString.Trim
                If IsDBNull(ver5FTPReader("UID")) = False Then AllFTp(UBound(AllFTp)).UID = ver5FTPReader("UID").ToString.Trim
                ' PW is kept in its stored form here; LoadV5FTPServers decrypts it when
                ' converting.
                If IsDBNull(ver5FTPReader("PW")) = False Then AllFTp(UBound(AllFTp)).PW = ver5FTPReader("PW").ToString.Trim

            Loop
            ver5FTPReader.Close()

            Return AllFTp
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Unlike the array readers, this starts from a new V5EmailSettings. An empty SMTP table
    ''' therefore returns an object with default fields rather than Nothing, and only an error
    ''' returns Nothing.
    ''' </summary>
    Public Function GetVersion5EmailSettings() As V5EmailSettings
        Dim AllSMTP As New V5EmailSettings
        Try
            ImportSQLCommand1.CommandText = "select * from SMTP "
            Dim ver5SMTPReader = ImportSQLCommand1.ExecuteReader()

            ' Every row writes into the same object. With several rows, the last row's non-null
            ' columns win, and a null column keeps the value from an earlier row.
            Do While ver5SMTPReader.Read()
                If IsDBNull(ver5SMTPReader("PortNo")) = False Then AllSMTP.PortNum = ver5SMTPReader("PortNo").ToString.Trim
                If IsDBNull(ver5SMTPReader("ServerName")) = False Then AllSMTP.ServerName = ver5SMTPReader("ServerName").ToString.Trim
                If IsDBNull(ver5SMTPReader("UID")) = False Then AllSMTP.UID = ver5SMTPReader("UID").ToString.Trim
                If IsDBNull(ver5SMTPReader("PW")) = False Then AllSMTP.Password = ver5SMTPReader("PW").ToString.Trim
                If IsDBNull(ver5SMTPReader("Reply")) = False Then AllSMTP.Reply = ver5SMTPReader("Reply").ToString.Trim
                If IsDBNull(ver5SMTPReader("Anonymous")) = False Then AllSMTP.Anonymous = ver5SMTPReader("Anonymous").ToString.Trim
                If IsDBNull(ver5SMTPReader("EmailOnError")) = False Then AllSMTP.EmailOnError = ver5SMTPReader("EmailOnError").ToString.Trim
                If IsDBNull(ver5SMTPReader("ErrorEmail")) = False Then AllSMTP.ErrorEmail = ver5SMTPReader("ErrorEmail").ToString.Trim


            Loop
            ver5SMTPReader.Close()

            Return AllSMTP
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reads MultiDest rows into V5MassDistribution records with the same grow-by-one,
    ''' null-skipping pattern. Column names differ from field names, for example EmailTable goes to
    ''' TableName and Filter1Name goes to RSField1.
    ''' </summary>
    Public Function GetAllVersion5MassDistribution() As V5MassDistribution()
        Dim AllMDist() As V5MassDistribution = Nothing
        Dim ver5MDistReader As IDataReader = Nothing
        Try
            ImportSQLCommand1.CommandText = "select * from MultiDest"
            ver5MDistReader = ImportSQLCommand1.ExecuteReader()

            Do While ver5MDistReader.Read()
                If AllMDist Is Nothing Then
                    ReDim AllMDist(0)
                Else
                    ReDim Preserve AllMDist(UBound(AllMDist) + 1)
                End If
                If IsDBNull(ver5MDistReader("JobNumber")) = False Then AllMDist(UBound(AllMDist)).JobNum = ver5MDistReader("JobNumber").ToString.Trim
                If IsDBNull(ver5MDistReader("ODBCName")) = False Then AllMDist(UBound(AllMDist)).OdbcName = ver5MDistReader("ODBCName").ToString.Trim
                If IsDBNull(ver5MDistReader("UID")) = False Then AllMDist(UBound(AllMDist)).OdbcUID = ver5MDistReader("UID").ToString.Trim
                If IsDBNull(ver5MDistReader("PW")) = False Then AllMDist(UBound(AllMDist)).OdbcPW = ver5MDistReader("PW").ToString.Trim
                If IsDBNull(ver5MDistReader("EmailTable")) = False Then AllMDist(UBound(AllMDist)).TableName = ver5MDistReader("EmailTable").ToString.Trim
                If IsDBNull(ver5MDistReader("EmailField")) = False Then AllMDist(UBound(AllMDist)).ExportFieldName = ver5MDistReader("EmailField").ToString.Trim
                ' AppendExport is assigned as the raw column value, untrimmed and not passed
                ' through ToString, unlike the surrounding columns.
                If IsDBNull(ver5MDistReader("AppendExport")) = False Then AllMDist(UBound(AllMDist)).AppendExportField = ver5MDistReader("AppendExport")
                If IsDBNull(ver5MDistReader("ParmField")) = False Then AllMDist(UBound(AllMDist)).ParamterField = ver5MDistReader("ParmField").ToString.Trim
                If IsDBNull(ver5MDistReader("ParmName")) = False Then AllMDist(UBound(AllMDist)).ParameterName = ver5MDistReader("ParmName").ToString.Trim
                ' Four filter slots are copied, each as a name, condition and data column, but
                ' only Oper1 to Oper3 are read, one fewer than the filters.
                If IsDBNull(ver5MDistReader("Filter1Name")) = False Then AllMDist(UBound(AllMDist)).RSField1 = ver5MDistReader("Filter1Name").ToString.Trim
                If IsDBNull(ver5MDistReader("Filter1Cond")) = False Then AllMDist(UBound(AllMDist)).RSField1Cond = ver5MDistReader("Filter1Cond").ToString.Trim
                If IsDBNull(ver5MDistReader("Filter1Data")) = False Then AllMDist(UBound(AllMDist)).RSField1Filter = ver5MDistReader("Filter1Data").ToString.Trim
                If IsDBNull(ver5MDistReader("Oper1")) = False Then AllMDist(UBound(AllMDist)).RSOper1 = ver5MDistReader("Oper1").ToString.Trim
                If IsDBNull(ver5MDistReader("Filter2Name")) = False Then AllMDist(UBound(AllMDist)).RSField2 = ver5MDistReader("Filter2Name").ToString.Trim
                If IsDBNull(ver5MDistReader("Filter2Cond")) = False Then AllMDist(UBound(AllMDist)).RSField2Cond = ver5MDistReader("Filter2Cond").ToString.Trim
                If IsDBNull(ver5MDistReader("Filter2Data")) = False Then AllMDist(UBound(AllMDist)).RSField2Filter = ver5MDistReader("Filter2Data").ToString.Trim
                If IsDBNull(ver5MDistReader("Oper2")) = False Then AllMDist(UBound(AllMDist)).RSOper2 = ver5MDistReader("Oper2").ToString.Trim
                If IsDBNull(ver5MDistReader("Filter3Name")) = False Then AllMDist(UBound(AllMDist)).RSField3 = ver5MDistReader("Filter3Name").ToString.Trim
                If IsDBNull(ver5MDistReader("Filter3Cond")) = False Then AllMDist(UBound(AllMDist)).RSField3Cond = ver5MDistReader("Filter3Cond").ToString.Trim
                If IsDBNull(ver5MDistReader("Filter3Data")) = False Then AllMDist(UBound(AllMDist)).RSField3Filter = ver5MDistReader("Filter3Data").ToString.Trim
                If IsDBNull(ver5MDistReader("Oper3")) = False Then AllMDist(UBound(AllMDist)).RSOper3 = ver5MDistReader("Oper3").ToString.Trim
                If IsDBNull(ver5MDistReader("Filter4Name")) = False Then AllMDist(UBound(AllMDist)).RSField4 = ver5MDistReader("Filter4Name").ToString.Trim
                If IsDBNull(ver5MDistReader("Filter4Cond")) = False Then AllMDist(UBound(AllMDist)).RSField4Cond = ver5MDistReader("Filter4Cond").ToString.Trim
                If IsDBNull(ver5MDistReader("Filter4Data")) = False Then AllMDist(UBound(AllMDist)).RSField4Filter = ver5MDistReader("Filter4Data").ToString.Trim
                ' The Start, Success and Failed columns are copied in name-and-set pairs, all as
                ' trimmed text.
                If IsDBNull(ver5MDistReader("StartField")) = False Then AllMDist(UBound(AllMDist)).StartField = ver5MDistReader("StartField").ToString.Trim
                If IsDBNull(ver5MDistReader("StartSet")) = False Then AllMDist(UBound(AllMDist)).StartSet = ver5MDistReader("StartSet").ToString.Trim
                If IsDBNull(ver5MDistReader("SuccessField")) = False Then AllMDist(UBound(AllMDist)).Successfiled = ver5MDistReader("SuccessField").ToString.Trim
                If IsDBNull(ver5MDistReader("SuccessSet")) = False Then AllMDist(UBound(AllMDist)).SuccessSet = ver5MDistReader("SuccessSet").ToString.Trim
                If IsDBNull(ver5MDistReader("FailedField")) = False Then AllMDist(UBound(AllMDist)).Failedfield = ver5MDistReader("FailedField").ToString.Trim
                If IsDBNull(ver5MDistReader("FailedSet")) = False Then AllMDist(UBound(AllMDist)).FailedSet = ver5MDistReader("FailedSet").ToString.Trim
            Loop
            ver5MDistReader.Close()
            Return AllMDist
        Catch ex As Exception
            If ver5MDistReader IsNot Nothing Then ver5MDistReader.Close()
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reads CustomSched rows into V5CustomSchedule records, one per row. NextRun goes through
    ''' ToString.Trim, so its text form is what reaches ScheduleDate. Nothing means either no rows
    ''' or an error.
    ''' </summary>
    Public Function GetAllCustomDates() As V5CustomSchedule()
        Dim V5CustomSched() As V5CustomSchedule = Nothing
        Try
            ImportSQLCommand1.CommandText = "select * from CustomSched "
            Dim ver5CustomSchedReader = ImportSQLCommand1.ExecuteReader()
            Do While ver5CustomSchedReader.Read()
                If V5CustomSched Is Nothing Then
                    ReDim V5CustomSched(0)
                Else
                    ReDim Preserve V5CustomSched(UBound(V5CustomSched) + 1)
                End If
                If IsDBNull(ver5CustomSchedReader("JobNumber")) = False Then V5CustomSched(UBound(V5CustomSched)).JobIdNum = ver5CustomSchedReader("JobNumber").ToString.Trim
                If IsDBNull(ver5CustomSchedReader("NextRun")) = False Then V5CustomSched(UBound(V5CustomSched)).ScheduleDate = ver5CustomSchedReader("NextRun").ToString.Trim

            Loop
            ver5CustomSchedReader.Close()
            Return V5CustomSched
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the UserIDNum of the user whose decrypted Data3 has 5 in its second colon-separated
    ''' part. It returns 0 when no user matches or when any step throws.
    ''' </summary>
    Public Function FindMasterClientID() As Int16
        Dim ClientIDNum As Int16 = 0
        Try
            Dim SqlTable As DataTable

            ' Takes the user list from the first table of the returned DataSet.
            Dim UserDataSet As DataSet = BelrotroSettings.GetListOfUsers()

            SqlTable = UserDataSet.Tables(0)
            Dim curIDNUm As Int16
            Dim curData3() As String

            For Each row As DataRow In SqlTable.Rows
                ' UserIDNum is converted to Int16 through its text form. A non-numeric value, or
                ' one outside -32768 to 32767, raises, and the method returns 0.
                curIDNUm = CType(row("UserIDNum").ToString, Int16)
                ' Data3 is decrypted with BelrotroSettings.clsPrivatePassWD and split on colons.
                ' For a decrypted value of a:5:b the parts are a, 5 and b, so index 1 holds 5.
                curData3 = BelrotroSettings.DecryptData(row("Data3").ToString, BelrotroSettings.clsPrivatePassWD).Split(New Char() {CChar(":")})
                ' The string part is compared with the number 5 through VB conversion, so a part
                ' of 05 also matches and a non-numeric part raises. There is no exit from the
                ' loop, so the last matching row wins. A Data3 with no colon has no index 1, which
                ' raises and returns 0.
                If curData3(1) = 5 Then ClientIDNum = curIDNUm
            Next
            Return ClientIDNum

        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Copies each version 5 FTP server into the settings store through BelrotroSettings. It
    ''' returns the V5 array with each element's V6IdNum set to the ID looked up after that server
    ''' was saved, or Nothing on any error.
    ''' </summary>
    Public Function LoadV5FTPServers() As V5FtpServers()
        Dim AllV6FTP As SDL.FTPServer
        Dim ver5FTPServers As V5FtpServers() = Nothing
        Dim myENCR As New V5Encryption.Main
        Try
            ' Progress lines go to lstImportDetails so the import steps are visible in order.
            lstImportDetails.Items.Add("Starting to import FTP servers")

            ver5FTPServers = GetAllVersion5FTPservers()
            ' With no FTP rows the call above gives Nothing, so Count raises and the Catch logs
            ' the message and returns Nothing. The Int16 index keeps the loop within 32767
            ' entries.
            For i As Int16 = 0 To ver5FTPServers.Count - 1
                lstImportDetails.Items.Add("Adding :" & ver5FTPServers(i).Name)
                AllV6FTP = New SDL.FTPServer
                AllV6FTP.Description = ver5FTPServers(i).Name
                AllV6FTP.DefaultPath = ver5FTPServers(i).Path
                AllV6FTP.ServerName = ver5FTPServers(i).Address
                ' The V5 record carries no port, login-mode or transfer settings. Each imported
                ' server therefore gets port 21, non-anonymous login, no security and passive
                ' transfer.
                AllV6FTP.PortNum = "21"
                AllV6FTP.UserName = ver5FTPServers(i).UID
                ' The stored V5 password is decrypted with V5Encryption.Main, so the new record
                ' receives the decrypted value rather than the V5 stored form.
                AllV6FTP.Password = myENCR.Decrypt(ver5FTPServers(i).PW, "<V5_ENCRYPTION_KEY>")
                AllV6FTP.AnonymousLogin = 0
                AllV6FTP.SecurityMode = SDL.ServerSecurity.None
                AllV6FTP.TransferMode = SDL.TransferType.Passive
                ' Saving and the ID lookup must stay back to back. The ID read right after the
                ' save is recorded as this server's new ID, so another addition in between would
                ' attach the wrong ID.
                BelrotroSettings.AddUpdateFTPServer(AllV6FTP)
                ver5FTPServers(i).V6IdNum = BelrotroSettings.FindLastFTPServerAdded()
            Next
            lstImportDetails.Items.Add("Completed FTP")
            Return ver5FTPServers
        Catch ex As Exception
            ' Servers saved before the failure stay saved. The partly filled array is discarded
            ' and Nothing is returned, so callers lose the V6IdNum values already found.
            lstImportDetails.Items.Add("Error Adding FTP:" & ex.Message)
            Return Nothing
        End Try
    End Function
End Class
