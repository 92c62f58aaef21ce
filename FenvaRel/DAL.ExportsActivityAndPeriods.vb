Option Explicit On

Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports System.Convert
Imports System.Collections.ObjectModel

Partial Public Class DAL

    ''' <summary>
    ''' Loads, lists and deletes the export settings stored for an item, records and reads the
    ''' current batch activity text, and stores, lists, loads and reorders custom periods. Every
    ''' method builds SQL text and runs it either on the shared clsSQLCommand1 or through a
    ''' SqlDataAdapter on clsSQLConn1; GetUpdateActivity alone uses clsSQLCommand2, declared here.
    ''' Because the methods reuse clsSQLCommand1, a reader opened on it is closed before the next
    ''' command runs, and GetCollectionofExports depends on this when it calls GetExportObject once
    ''' per ID. On failure each method logs the exception, raises ErrorHasHappened, and returns
    ''' Nothing or False instead of throwing.
    ''' </summary>
    Private clsSQLCommand2 As SqlCommand

#Region "Export Stuff"

#Region "Get Export"
    ''' <summary>
    ''' Builds one export definition from its row in Syrotor_ProGrp_Item_Export. Only the columns
    ''' that belong to the row's AttachmentType are read, so the fields of the other types keep
    ''' whatever defaults SDL.ExportObject gives them. Returns Nothing after logging and raising
    ''' ErrorHasHappened if the query or any conversion fails.
    ''' </summary>
    Public Function GetExportObject(ByVal IDNum As Short) As SDL.ExportObject
        ' Identifies this procedure in LogEvent calls and in the ErrorHasHappened text.
        Dim CurProcedure As Short = 2472
        Dim MyTempExport As SDL.ExportObject
        Dim TempReader As SqlDataReader = Nothing

        ' Entry and exit are logged only when DebugLevel is at least OMG, so this tracing costs
        ' nothing at lower levels.
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurProcedure, "Entering proceedure", "")
        End If

        Try
            'Instantiate my export object
            MyTempExport = New SDL.ExportObject


            'First fill in the ones that we can go ahead and fill in.
            clsSQLCommand1.CommandText = "Select * from Syrotor_ProGrp_Item_Export where ExportIDNum = " + IDNum.ToString
            TempReader = clsSQLCommand1.ExecuteReader
            ' The result of Read is not checked, so an ID with no row fails on the first column
            ' access below and ends in the Catch block with a Nothing result.
            TempReader.Read()
            'Begin filling in the export
            MyTempExport.IDNum = IDNum
            MyTempExport.ItemIdNum = CType(TempReader("ItemIDNum"), Short)
            MyTempExport.AttachmentType = CType(TempReader("AttachmentType"), SDL.AttachType)
            MyTempExport.FileName = TempReader("FileName")

            'Now start filling in the ones that will be divided acoording to attachment
            ' XLS and XDOLS
            If MyTempExport.AttachmentType = SDL.AttachType.XLS Or MyTempExport.AttachmentType = SDL.AttachType.DOXLS Then
                ' XLS and DOXLS share the column-width settings. A UseConstantColumnWidth of 1
                ' means one fixed width; any other value means the widths follow section
                ' SectionNum of the kind given by ColumnBasedOn.
                If TempReader("UseConstantColumnWidth") = 1 Then
                    MyTempExport.UseConstantWidth = True
                    MyTempExport.ConstantColumnWidth = CType(TempReader("ConstantColumnWidth"), Int16)
                Else
                    MyTempExport.UseConstantWidth = False
                    MyTempExport.ColumnBasedOn = CType(TempReader("ColumnBasedOn"), SDL.CRSections)
                    MyTempExport.SectionNumber = CType(TempReader("SectionNum"), Short)
                End If

            End If
            'XLS only
            If MyTempExport.AttachmentType = SDL.AttachType.XLS Then
                ' These page and grid options are read only for plain XLS, not for DOXLS.
                MyTempExport.HeaderFooter = CType(TempReader("HeaderFooter"), SDL.PageHeaderFooter)
                MyTempExport.PageBreak = CType(TempReader("PageBreak"), Boolean)
                MyTempExport.ConvertDates = CType(TempReader("ConvertDates"), Boolean)
                MyTempExport.ShowGridLines = CType(TempReader("ShowGridLines"), Boolean)
                MyTempExport.TabularFormating = CType(TempReader("TabularFormting"), Boolean)
            End If

            'Doxls only
            If MyTempExport.AttachmentType = SDL.AttachType.DOXLS Then
                ' The DOXLS-only flags are read as Boolean straight from their columns.
                MyTempExport.ExportObjectFormatting = CType(TempReader("ExportObjectFormating"), Boolean)
                MyTempExport.ExportImages = CType(TempReader("ExportImages"), Boolean)
                MyTempExport.UseWorksheetFunctions = CType(TempReader("UseWorksheetFunctions"), Boolean)
                MyTempExport.MaintainRelativeObjectPosition = CType(TempReader("MaintainRelativeObjectPosition"), Boolean)
                MyTempExport.MaintainColumnAlignment = CType(TempReader("MaintainColumnAlignment"), Boolean)
                MyTempExport.ExportPageHeaderAndPageFooter = CType(TempReader("ExportPageHeaderAndPageFooter"), Boolean)
                MyTempExport.SimplifyPageHeaders = CType(TempReader("SimplifyPageHeaders"), Boolean)
                MyTempExport.ShowGroupOutlines = CType(TempReader("ShowGroupOutlines"), Boolean)
            End If
            'CSV only
            If MyTempExport.AttachmentType = SDL.AttachType.CSV Then
                ' Delimiter and Separator are stored as Short codes, not as characters.
                MyTempExport.Delimiter = CType(TempReader("Delimiter"), Short)
                MyTempExport.Separator = CType(TempReader("Separator"), Short)
                MyTempExport.ExportMode = CType(TempReader("ExportMode"), SDL.CsvExportMode)
                ' The group and report section options are read only in Standard CSV mode. In any
                ' other mode they stay at their defaults.
                If MyTempExport.ExportMode = SDL.CsvExportMode.Standard Then
                    MyTempExport.GroupSectionsOption = CType(TempReader("GroupSectionsOption"), SDL.ExportSections)
                    MyTempExport.ReportSectionsOption = CType(TempReader("ReportSectionsOption"), SDL.ExportSections)
                End If
            End If

            'SDPF only

            If MyTempExport.AttachmentType = SDL.AttachType.SPDF Then
                'Get the type of password master is.
                If TempReader("SecPDFMasterType") = 0 Then
                    ' A stored type of 0 means the password is generated automatically, so no
                    ' master password column is read. Any other value means a user-supplied
                    ' password, which is read next.
                    MyTempExport.MasterPasswordType = SDL.SecurePDFPassType.Auto
                Else : MyTempExport.MasterPasswordType = SDL.SecurePDFPassType.User
                    MyTempExport.MasterPassword = TempReader("SecPDFmasterPassword")
                End If
                'Get pre-send mastr
                If TempReader("SecPDFPreSendMaster") = 0 Then
                    ' Each SecPDF flag column follows the same rule: 0 gives False and any other
                    ' value gives True.
                    MyTempExport.MasterPasswordPreSend = False
                Else : MyTempExport.MasterPasswordPreSend = True
                End If
                'get user type
                If TempReader("SecPDFUserType") = 0 Then
                    MyTempExport.UserPasswordType = SDL.SecurePDFPassType.Auto
                Else
                    MyTempExport.UserPasswordType = SDL.SecurePDFPassType.User
                    MyTempExport.UserPassword = TempReader("SecPDFUserPassword")
                End If
                'Get user pre-send
                If TempReader("SecPDFPreSendUser") = 0 Then
                    MyTempExport.UserPasswordPreSend = False
                Else : MyTempExport.UserPasswordPreSend = True
                End If
                'Get the rest of the attributes
                If TempReader("SecPDFAllowModify") = 0 Then
                    MyTempExport.AllowModify = False
                Else : MyTempExport.AllowModify = True
                End If
                If TempReader("SecPDFAllowFill") = 0 Then
                    MyTempExport.AllowFill = False
                Else : MyTempExport.AllowFill = True
                End If
                If TempReader("SecPDFAllowPrint") = 0 Then
                    MyTempExport.AllowPrint = False
                Else : MyTempExport.AllowPrint = True
                End If
                'If either master or user are pre-send. get the rest
                If MyTempExport.UserPasswordPreSend = True Or MyTempExport.MasterPasswordPreSend _
                    = True Then
                    ' The recipient, subject, body and e-mail ID are read only when at least one
                    ' password is to be sent ahead. Otherwise those fields keep their defaults.
                    MyTempExport.PreSendTO = TempReader("SecPDFTo")
                    MyTempExport.PreSendCC = TempReader("SecPDFCC")
                    MyTempExport.PreSendBCC = TempReader("SecPDFBCC")
                    MyTempExport.PreSendSubject = TempReader("SecPDFSubject")
                    MyTempExport.PreSendBody = TempReader("SecPDFBody")
                    MyTempExport.PreSendEmailIDNum = TempReader("SecPDFEmailIDNum")
                End If
            End If
            ' The reader is closed before returning so clsSQLCommand1 can run again, which
            ' GetCollectionofExports needs when it calls this method repeatedly.
            TempReader.Close()

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurProcedure, "Exiting proceedure", "")
            End If
            Return MyTempExport

        Catch ex As Exception
            ' The reader may still be open if a column read failed, so it is closed here before
            ' the error is logged.
            If TempReader IsNot Nothing AndAlso TempReader.IsClosed = False Then
                TempReader.Close()
            End If
            LogEvent(0, "DAL", CurProcedure, "Error in proceedure: " + ex.Message _
                                     , ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error loading export object ID:" + CurProcedure.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try

    End Function
#End Region

#Region "GetAllExports"

    ''' <summary>
    ''' Returns every export attached to item IDNum as a DataSet for display. Each row carries the
    ''' export ID, the attachment type's description and the file name, under the display headers ID
    ''' No, Description and Attachment Name.
    ''' </summary>
    Public Function GetAllExports(ByVal IDNum As Short) As DataSet
        Dim CurProcedure As Short = 2473
        Dim Da As SqlDataAdapter = Nothing
        Dim ds As DataSet = Nothing

        'Function to return a dataset of all export names. Used when populating list of exports on items with exports.
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurProcedure, "Entering proceedure", "")
        End If

        ' The join on AttachmentType = Value turns the stored type code into its description from
        ' Syrotor_Lookup_Attachment. The rows fill a table named Syrotor_ProGrp_Item_Export in the
        ' new DataSet. The adapter uses clsSQLConn1 directly rather than the shared command
        ' object.
        Try
            'Put together my command
            Da = New SqlDataAdapter("Select ExportIDNum as [ID No], Description, FileName as [Attachment Name]  FROM Syrotor_ProGrp_Item_Export, Syrotor_Lookup_Attachment where AttachmentType = Value and ItemIDNum =" + IDNum.ToString.Trim, clsSQLConn1)
            'New Dataset so we can fill it
            ds = New DataSet()
            'Fill the dataset
            Da.Fill(ds, "Syrotor_ProGrp_Item_Export")
            'Return my dataset

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurProcedure, "Exiting proceedure", "")
            End If

            Return ds

        Catch ex As Exception
            Da.Dispose()
            ds.Dispose()
            LogEvent(0, "DAL", CurProcedure, "Error in proceedure: " + ex.Message _
                                    , ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving exports ID:" + CurProcedure.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try

    End Function

#End Region

#Region "Delete Export"
    ''' <summary>
    ''' Deletes the export row whose ExportIdNum equals IDNum. It returns True whenever the
    ''' statement runs without error, including when no row matched, and returns False only when an
    ''' exception is caught.
    ''' </summary>
    Public Function DeleteExport(ByVal IDNum As Short) As Boolean
        Dim CurProcedure As Short = 2474

        'Function to remove an item from the Syrotor_ProGrp_Item_Export table. Only this procedure
        'should know the structure of that there is a Syrotor_ProGrp_Item_Export table.
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurProcedure, "Entering proceedure", "")
        End If

        Try
            'Build the command
            clsSQLCommand1.CommandText = "Delete from Syrotor_ProGrp_Item_Export where ExportIdNum = " + IDNum.ToString.Trim
            'Execute the command
            clsSQLCommand1.ExecuteNonQuery()

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurProcedure, "Exiting proceedure", "")
            End If

            Return True

        Catch ex As Exception
            LogEvent(0, "DAL", CurProcedure, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error deleting export object ID:" + CurProcedure.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try

    End Function
#End Region

#Region "GetCollectionOfExports"

    ''' <summary>
    ''' Returns one fully loaded ExportObject for every export row of the item, or Nothing if the
    ''' item has no exports. It works in two passes: first it collects all ExportIDNum values, then
    ''' it closes the reader and loads each ID through GetExportObject. The second pass needs the
    ''' closed reader because GetExportObject reuses clsSQLCommand1.
    ''' </summary>
    Public Function GetCollectionofExports(ByVal ItemIDNum As Short) As SDL.ExportObject()
        Dim CurProcedure As Short = 2475
        Dim TempReader As SqlDataReader = Nothing
        Dim TempArray() As SDL.ExportObject = Nothing
        Dim TempArray2() As Short = Nothing
        Dim TempCounter As Short = 0

        'Function to return a collection of export objects. Is used when loading
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurProcedure, "Entering proceedure", "")
        End If

        Try
            clsSQLCommand1.CommandText = "Select * FROM Syrotor_ProGrp_Item_Export where ItemIDNum =" + ItemIDNum.ToString.Trim
            TempReader = clsSQLCommand1.ExecuteReader
            ' With no rows the method returns Nothing, not an empty array, so callers have to test
            ' for Nothing.
            If TempReader.HasRows = True Then
                'Build an array of IDnums. At the same time, get the count of how many items there are in the DB
                While TempReader.Read = True
                    ' The ID array grows by one slot for each row. After three rows TempCounter is
                    ' 3, and TempArray2 holds indexes 0 to 2.
                    ReDim Preserve TempArray2(TempCounter)
                    TempArray2(TempCounter) = CType(TempReader("ExportIDNum"), Short)
                    TempCounter = TempCounter + 1
                End While
                'Decrement my counter so I can use it the correct way
                TempCounter = TempCounter - 1
                'Close the reader
                TempReader.Close()
                'Loop through idnums and build add the objects to the big collection
                Dim TempLoop As Short
                ' If any GetExportObject call fails, its slot in the result holds Nothing while
                ' the other exports still load, and ErrorHasHappened is raised for that one.
                For TempLoop = 0 To TempCounter
                    ReDim Preserve TempArray(TempLoop)
                    TempArray(TempLoop) = GetExportObject(CType(TempArray2(TempLoop), Short))
                Next
            Else
                If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                    LogEvent(0, "DAL", CurProcedure, "Exiting proceedure", "")
                End If
                Return Nothing
            End If

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurProcedure, "Exiting proceedure", "")
            End If

            Return TempArray

        Catch ex As Exception
            If TempReader IsNot Nothing AndAlso TempReader.IsClosed = False Then
                TempReader.Close()
            End If
            LogEvent(0, "DAL", CurProcedure, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving collection of export object ID:" + CurProcedure.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing

        Finally
            ' Finally runs on every path, including the early Return Nothing. The reader is closed
            ' at most once because IsClosed is checked first.
            If TempReader IsNot Nothing AndAlso TempReader.IsClosed = False Then
                TempReader.Close()
            End If

        End Try
    End Function

#End Region

#Region "UpdateActivity"
    ''' <summary>
    ''' Writes MSG into ProcessActivity of Syrotor_Config to record what the batch is currently
    ''' doing. The UPDATE has no WHERE clause, so every row of that table receives the same text.
    ''' </summary>
    Public Sub UpdateDBActivity(ByVal MSG As String)
        Dim CurProcedure As Short = 2500

        'Function to put into Syrotor_Config what we are doing with the batch. Just marks up the DB with what we are doing
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurProcedure, "Entering proceedure", "")
        End If
        'Check for proper length of msg
        If MSG.Length > 100 Then
            MSG = MSG.Substring(0, 98)
        End If

        Try
            ' The message goes through CleanUserString before it is placed between the single
            ' quotes of the SQL text.
            clsSQLCommand1.CommandText = "Update Syrotor_Config set ProcessActivity ='" + CleanUserString(MSG) + "'"
            clsSQLCommand1.ExecuteNonQuery()

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurProcedure, "Exiting proceedure", "")
            End If

        Catch ex As Exception
            ' Failures are only logged and raised as ErrorHasHappened. As a Sub, this method
            ' reports nothing back to its caller.
            LogEvent(0, "DAL", CurProcedure, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error updating current activity ID:" + CurProcedure.ToString, ex.Message, ex.StackTrace.ToString, False)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the activity text that UpdateDBActivity writes. It runs on clsSQLCommand2 instead of
    ''' the shared clsSQLCommand1, and it logs no entry or exit trace.
    ''' </summary>
    Public Function GetUpdateActivity() As String
        Dim CurProcedure As Short = 2505
        Dim TempReader As SqlDataReader = Nothing
        Dim TempString As String

        Try
            clsSQLCommand2.CommandText = "Select ProcessActivity FROM Syrotor_Config"
            TempReader = clsSQLCommand2.ExecuteReader
            TempString = Nothing
            ' Every row is read and the last one wins. A NULL value gives No Activity, and a table
            ' with no rows gives Nothing.
            Do While TempReader.Read
                If IsDBNull(TempReader("ProcessActivity")) = False Then
                    TempString = TempReader("ProcessActivity")
                Else : TempString = "No Activity"
                End If
            Loop
            TempReader.Close()
            Return TempString

        Catch ex As Exception
            If TempReader Is Nothing = False Then
                If TempReader.IsClosed = False Then
                    TempReader.Close()
                End If
            End If
            LogEvent(0, "DAL", CurProcedure, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error getting current activity ID:" + CurProcedure.ToString, ex.Message, ex.StackTrace.ToString, False)
            ' On error the reader is closed if it is open, the error is logged and raised, and
            ' Nothing is returned, just as for an empty table.
            Return Nothing
        End Try

    End Function
#End Region

#Region "Custom Periods"
    Public Function PutCustPeriod(ByVal MyCustPeriod As SDL.CustomPeriod) As Boolean
        Dim CurProcedure As Short = 2610
        Dim TempReader As SqlDataReader = Nothing

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurProcedure, "Entering proceedure", "")
        End If
        Try
            'Check if adding or updating, if adding get a new seq no.
            If MyCustPeriod.SeqNum = 0 Then
                clsSQLCommand1.CommandText = "Select max(seqnum)as MaxSeqNum from Syrotor_Config_Custom_Period"
                TempReader = clsSQLCommand1.ExecuteReader
                ' MAX always returns one row, so an empty table reaches the IsDBNull branch and
                ' starts at 10. The Else branch is only a fallback.
                If TempReader.HasRows = True Then
                    TempReader.Read()
                    If IsDBNull(TempReader("MaxSeqNum")) = True Then
                        MyCustPeriod.SeqNum = 10
                    Else
                        ' The new SeqNum is stored on the object passed in, and the INSERT built
                        ' next uses that value.
                        MyCustPeriod.SeqNum = TempReader("MaxSeqNum") + 10
                    End If
                Else : MyCustPeriod.SeqNum = 10
                End If
                ' The reader has to be closed before clsSQLCommand1 is given its INSERT text and
                ' executed again.
                If TempReader.IsClosed = False Then
                    TempReader.Close()
                End If
                ' The enum digit settings are written as their integer values through CInt.
                ' GetCustPeriodObject converts the same columns back to SDL.AddDigits and
                ' SDL.ChangeDigit.
                clsSQLCommand1.CommandText = "Insert into Syrotor_Config_Custom_Period " + _
                    "(SeqNum,PreAdd,PreChange,StartMonth,StartDay,EndMonth,EndDay,PostAdd,PostChange,Value,PeriodStart) " + _
                    "Values (" + MyCustPeriod.SeqNum.ToString + "," + CInt(MyCustPeriod.PreAddDigit).ToString + "," + _
                    CInt(MyCustPeriod.PreChangeDigit).ToString + "," + _
                    MyCustPeriod.StartMonth.ToString + "," + MyCustPeriod.StartDay.ToString + "," + _
                    MyCustPeriod.EndMonth.ToString + "," + MyCustPeriod.EndDay.ToString + "," + _
                    CInt(MyCustPeriod.PostAddDigit).ToString + "," + CInt(MyCustPeriod.PostChangeDigit).ToString + "," + _
                    "@Value," + _
                    MyCustPeriod.PeriodStart.ToString + ")"
            Else 'Updating existing object
                ' An update touches only the row whose SeqNum matches, and it leaves SeqNum itself
                ' unchanged.
                clsSQLCommand1.CommandText = "Update Syrotor_Config_Custom_Period set PreAdd = " + _
                    CInt(MyCustPeriod.PreAddDigit).ToString + ",PreChange = " + CInt(MyCustPeriod.PreChangeDigit).ToString + _
                    ",StartMonth = " + MyCustPeriod.StartMonth.ToString + ",StartDay = " + MyCustPeriod.StartDay.ToString + _
                    ",EndMonth = " + MyCustPeriod.EndMonth.ToString + ",EndDay = " + MyCustPeriod.EndDay.ToString + _
                    ",PostAdd = " + CInt(MyCustPeriod.PostAddDigit).ToString + ",PostChange = " + CInt(MyCustPeriod.PostChangeDigit).ToString + _
                    ",Value =@Value,PeriodStart = " + MyCustPeriod.PeriodStart.ToString + _
                    " Where SeqNum = " + MyCustPeriod.SeqNum.ToString
            End If

            ' Parameters are cleared before @Value is added, because clsSQLCommand1 is shared and
            ' may still hold parameters from an earlier call. They are cleared again afterwards so
            ' later plain-text commands carry none. A Nothing value is stored as an empty string.
            clsSQLCommand1.Parameters.Clear()
            clsSQLCommand1.Parameters.AddWithValue("@Value", If(MyCustPeriod.TheValue, String.Empty))
            clsSQLCommand1.ExecuteNonQuery()
            clsSQLCommand1.Parameters.Clear()

            Return True

        Catch ex As Exception
            If TempReader Is Nothing = False Then
                If TempReader.IsClosed = False Then
                    TempReader.Close()
                End If
            End If
            LogEvent(0, "DAL", CurProcedure, "Error in proceedure: " + ex.Message, ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error saving custom period. ID:" + CurProcedure.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns all custom periods ordered by SeqNum, with the four digit codes replaced by their
    ''' lookup descriptions and the columns renamed for display.
    ''' </summary>
    Public Function GetAllCustPeriods() As DataSet
        Dim CurProcedure As Short = 2620
        Dim Da As SqlDataAdapter = Nothing
        Dim ds As DataSet = Nothing

        'Function to return a dataset of all custom periods. 
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurProcedure, "Entering proceedure", "")
        End If

        ' The add and change lookup tables are each joined twice, the second time under the _1
        ' alias, to describe the post-period codes. These are inner joins, so a period whose code
        ' has no matching lookup row does not appear in the result.
        Try
            'Put together my command
            Da = New SqlDataAdapter( _
                "SELECT Syrotor_Config_Custom_Period.SeqNum as [Seq Num],Syrotor_Lookup_Cust_Prd_Add.Description as [Pre Adder]," + _
                              "Syrotor_Lookup_Cust_Prd_Chng.Description as [Pre Change]," + _
                              "Syrotor_Config_Custom_Period.StartMonth as [Start Month], Syrotor_Config_Custom_Period.StartDay as [Start Day]," + _
                              "Syrotor_Config_Custom_Period.Value,Syrotor_Config_Custom_Period.EndMonth as [End Month], Syrotor_Config_Custom_Period.EndDay as [End Day], " + _
                              "Syrotor_Lookup_Cust_Prd_Add_1.Description as [Post Adder],Syrotor_Lookup_Cust_Prd_Chng_1.Description as [Post Change] " + _
                              "FROM   (((Syrotor_Config_Custom_Period Syrotor_Config_Custom_Period INNER JOIN Syrotor_Lookup_Cust_Prd_Add Syrotor_Lookup_Cust_Prd_Add ON Syrotor_Config_Custom_Period.PreAdd=Syrotor_Lookup_Cust_Prd_Add.Value) INNER JOIN Syrotor_Lookup_Cust_Prd_Chng Syrotor_Lookup_Cust_Prd_Chng ON Syrotor_Config_Custom_Period.PreChange=Syrotor_Lookup_Cust_Prd_Chng.Value) INNER JOIN Syrotor_Lookup_Cust_Prd_Add Syrotor_Lookup_Cust_Prd_Add_1 ON Syrotor_Config_Custom_Period.PostAdd=Syrotor_Lookup_Cust_Prd_Add_1.Value) INNER JOIN Syrotor_Lookup_Cust_Prd_Chng Syrotor_Lookup_Cust_Prd_Chng_1 ON Syrotor_Config_Custom_Period.PostChange=Syrotor_Lookup_Cust_Prd_Chng_1.Value order by Syrotor_Config_Custom_Period.SeqNum " _
                , clsSQLConn1)
            'New Dataset so we can fill it
            ds = New DataSet()
            'Fill the dataset
            Da.Fill(ds, 0)
            'Return my dataset

            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurProcedure, "Exiting proceedure", "")
            End If

            Return ds

        Catch ex As Exception
            Da.Dispose()
            ds.Dispose()
            LogEvent(0, "DAL", CurProcedure, "Error in proceedure: " + ex.Message _
                                    , ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error retrieving exports ID:" + CurProcedure.ToString, ex.Message, ex.StackTrace.ToString, False)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Loads the custom period with the given SeqNum. Each column is converted back to the type
    ''' PutCustPeriod wrote from, and the two digit pairs come back as SDL.AddDigits and
    ''' SDL.ChangeDigit.
    ''' </summary>
    Public Function GetCustPeriodObject(ByVal SeqNum As Integer) As SDL.CustomPeriod
        Dim CurProcedure As Short = 2630
        Dim TempReader As SqlDataReader = Nothing

        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurProcedure, "Entering proceedure", "")
        End If

        Try
            'Instantiate my custom period object
            Dim MyTempCustPeriod As New SDL.CustomPeriod
            'Build the command for retrieving the object
            clsSQLCommand1.CommandText = "Select * from Syrotor_Config_Custom_Period where SeqNum = " + SeqNum.ToString
            TempReader = clsSQLCommand1.ExecuteReader
            ' The result of Read is not checked, so a SeqNum with no row fails on the first column
            ' read and goes to the Catch block.
            TempReader.Read()
            'Begin filling in the custom period
            MyTempCustPeriod.SeqNum = CType(TempReader("SeqNum"), Integer)
            MyTempCustPeriod.PreAddDigit = CType(TempReader("PreAdd"), SDL.AddDigits)
            MyTempCustPeriod.PreChangeDigit = CType(TempReader("PreChange"), SDL.ChangeDigit)
            MyTempCustPeriod.StartMonth = CType(TempReader("Startmonth"), Integer)
            MyTempCustPeriod.StartDay = CType(TempReader("StartDay"), Integer)
            MyTempCustPeriod.EndMonth = CType(TempReader("EndMonth"), Integer)
            MyTempCustPeriod.EndDay = CType(TempReader("EndDay"), Integer)
            MyTempCustPeriod.PostAddDigit = CType(TempReader("PostAdd"), SDL.AddDigits)
            MyTempCustPeriod.PostChangeDigit = CType(TempReader("PostChange"), SDL.ChangeDigit)
            ' Value is read as a String. PutCustPeriod stores an empty string rather than NULL
            ' when the value is Nothing, so this read finds a string.
            MyTempCustPeriod.TheValue = CType(TempReader("Value"), String)
            MyTempCustPeriod.PeriodStart = CType(TempReader("PeriodStart"), Integer)
            TempReader.Close()

            Return MyTempCustPeriod

        Catch ex As Exception
            If TempReader IsNot Nothing AndAlso TempReader.IsClosed = False Then
                TempReader.Close()
            End If
            LogEvent(0, "DAL", CurProcedure, "Error in proceedure: " + ex.Message _
                                     , ex.StackTrace.ToString)
            ' The error is logged and raised here, and the Catch block has no Return statement.
            RaiseEvent ErrorHasHappened("Error loading custom period SeqNum:" + CurProcedure.ToString, ex.Message, ex.StackTrace.ToString, False)

        Finally
            ' Because the exit trace sits in Finally, it is written both after a successful load
            ' and after an error.
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurProcedure, "Exiting proceedure", "")
            End If

        End Try

    End Function

    ''' <summary>
    ''' Swaps the period at SeqNum with the one at SeqNum - 10, using SeqNum + 1 as a temporary
    ''' number so that the two rows never share a number during the swap.
    ''' </summary>
    Public Function MoveCustomPeriodUp(ByVal SeqNum As Integer) As Boolean
        Dim CurProcedure As Short = 2640
        If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
            LogEvent(0, "DAL", CurProcedure, "Entering proceedure", "")
        End If

        Try
            'Make how we are doing this less confusing by coming up with a temp seq no and then setting it the way we want.
            'This proceedure really doesn't have anything to do with deleting export files but I needed to find a home for it and I
            'figured it best to leave it on this side of the line.
            'Add 1 to current
            clsSQLCommand1.CommandText = "Update Syrotor_Config_Custom_Period set SeqNum = SeqNum +1 where SeqNum = " + SeqNum.ToString
            clsSQLCommand1.ExecuteNonQuery()
            'Now subtract ten from the one above
            clsSQLCommand1.CommandText = "Update Syrotor_Config_Custom_Period set SeqNum = " + SeqNum.ToString + " Where SeqNum = " + (SeqNum - 10).ToString
            clsSQLCommand1.ExecuteNonQuery()
            ' Finally, row 31 becomes 20, which completes the swap of 20 and 30. If no row is at
            ' SeqNum - 10, the second step changes nothing and this step simply moves the row down
            ' by 10. For example, 10 becomes 0. The three statements run without a transaction, so
            ' a failure after the first one can leave the row at SeqNum + 1.
            clsSQLCommand1.CommandText = "Update Syrotor_Config_Custom_Period set SeqNum =" + (SeqNum - 10).ToString + " where SeqNum = " + (SeqNum + 1).ToString
            clsSQLCommand1.ExecuteNonQuery()
            Return True

        Catch ex As Exception
            LogEvent(0, "DAL", CurProcedure, "Error in proceedure: " + ex.Message _
                                     , ex.StackTrace.ToString)
            RaiseEvent ErrorHasHappened("Error loading custom period SeqNum:" + CurProcedure.ToString, ex.Message, ex.StackTrace.ToString, False)

            ' False tells the caller the reorder failed. The rows may then be only partly
            ' renumbered.
            Return False

        Finally
            If clsCurrentSoftwareSettings.DebugLevel >= SDL.SystemLogLevel.OMG Then
                LogEvent(0, "DAL", CurProcedure, "Exiting proceedure", "")
            End If

        End Try
    End Function

#End Region

#End Region

End Class
