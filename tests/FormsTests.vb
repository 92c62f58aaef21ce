' 004 ZaldeNor's Job, Items, Export, ReportGroup and ReportObject forms, made with a DAL connected to a database from
' TestDatabase and driven through the methods behind their buttons and options, as the forms join them. The forms
' need the X server that .ci/test starts; their message boxes and dialogs are answered by Answers (TestDatabase.vb).
' The data sources are the DSNs of stubs/odbc/setup.sh (ReportData: FreeTDS to TestDatabase's stand-in, database
' OdbcData).
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms
Imports ZaldeNor

''' <summary>
''' Tests in the Database collection run one after another and receive the shared TestDatabase.
''' </summary>
<Collection("Database")>
Public Class FormsTests

    Private Class FormsData
        Public Dal As DAL
        Public Folder As String
        ''' <summary>
        ''' Group is the one process group that every Job form and NewJob uses.
        ''' </summary>
        Public Group As Short
        Public ReportFile As String
    End Class

    Private Shared Data As FormsData
    Private ReadOnly Db As TestDatabase

    Public Sub New(ByVal Db As TestDatabase)
        Me.Db = Db
        ' The shared data is set on each construction from what Db.Once returns.
        Data = Db.Once(Of FormsData)(AddressOf MakeData)
        ' Other tests point the machine's settings files elsewhere; the engine that Items and ReportObject make reads
        ' them, so they are pointed back here, with a fresh trial.
        Assert.True(Data.Dal.PutPublicData())
        Db.Register(Data.Dal, 31)
    End Sub

    ''' <summary>
    ''' The client is started so that clsCurrentSoftwareState.ClientIDNum is set for the group's
    ''' user. The email account, FTP server and report group each give a combo box or lookup a first
    ''' row at index 0.
    ''' </summary>
    Private Shared Function MakeData(ByVal Db As TestDatabase) As FormsData
        Dim D As New FormsData
        D.Folder = Path.Combine(Db.Folder, "forms")
        Directory.CreateDirectory(D.Folder)
        D.Dal = Db.Create("FormsTests")
        Assert.True(D.Dal.AddNewRegistration(SDL.ClientLevels.Master))
        Assert.True(D.Dal.StartClient(SDL.ClientLevels.Master))
        Dim Group As New SDL.ProcessGroup With {.Name = "Forms", .UserIDNum = D.Dal.clsCurrentSoftwareState.ClientIDNum}
        ' The group number is taken only after the object is built, and then stored as D.Group.
        Group.IDNum = D.Dal.GetNextProcessGroupNumber
        Assert.True(D.Dal.PutProcessGrpMain(Group))
        D.Group = Group.IDNum
        Assert.True(D.Dal.AddUpdateEmailAccount(New SDL.EmailAccount With {.Description = "sink", .ServerName = "127.0.0.1", .PortNum = "2525",
                                                                           .Reply = "reports@example.test", .UserName = "rmtest", .Password = "rmtest-pass"}))
        Assert.True(D.Dal.AddUpdateFTPServer(New SDL.FTPServer With {.Description = "local", .ServerName = "127.0.0.1", .PortNum = "2121", .DefaultPath = "/",
                                                                     .UserName = "rmtest", .Password = "rmtest-pass"}))
        Assert.True(D.Dal.AddUpdateRPTGroup(New SDL.RPTGroup With {.GrpName = "Tests", .Description = "test reports"}))
        D.ReportFile = Path.Combine(D.Folder, "Sales.rpt")
        ' The three parameters cover a discrete string, a date range and a number. The subreport's
        ' connection uses integrated security, which the ReportObject test expects to see checked
        ' and saved.
        File.WriteAllLines(D.ReportFile, {
            "[report]", "name = Sales", "records = 3",
            "[connection]", "server = salesserver", "database = Sales", "user = reader",
            "[parameter]", "name = Region", "prompt = Which region?", "type = String", "default = North", "default = South",
            "[parameter]", "name = Period", "type = Date", "kind = Range", "default = 2024-01-01",
            "[parameter]", "name = Minimum", "type = Number", "default = 100",
            "[subreport]", "name = Lines",
            "[connection]", "server = linesserver", "database = Lines", "integratedsecurity = True"})
        Return D
    End Function

#Region "Helpers"

    ''' <summary>
    ''' DoEvents is pumped ten times after Show so the form's load and queued messages have run
    ''' before the test touches its controls. The form is returned with its own type for chaining.
    ''' </summary>
    Private Shared Function Shown(Of T As Form)(ByVal Form As T) As T
        Form.Show()
        For I As Integer = 1 To 10
            Application.DoEvents()
        Next
        Return Form
    End Function

    ''' <summary>Closes a form without its "save this record?" question.</summary>
    Private Shared Sub Quit(ByVal Form As Form)
        ' Unchecking chkNewRecord is what keeps the save question from being asked on Close.
        Part(Of CheckBox)(Form, "chkNewRecord").Checked = False
        Form.Close()
        Form.Dispose()
    End Sub

    Private Shared Function NewItem(ByVal Job As Short) As Short
        ' The item has only a job and a name, and no report.
        Dim Item As New SDL.ItemDetail With {.JobIDNum = Job, .Name = "item"}
        Item.IDNum = Data.Dal.GetNextJobItemNumber
        Assert.True(Data.Dal.PutItemobject(Item))
        Return Item.IDNum
    End Function

    ''' <summary>
    ''' The report goes into the first row of the report groups, which MakeData's "Tests" group
    ''' ensures exists.
    ''' </summary>
    Private Shared Function NewReport() As Short
        Dim Report As New SDL.Report With {.Name = "Sales", .Path = Data.ReportFile, .PublicPath = ""}
        Report.IDNum = Data.Dal.GetNextRptNumber
        Report.RPTGrpIDNum = CShort(Data.Dal.GetAllRPTGroups.Tables(0).Rows(0)("ID Num"))
        Assert.True(Data.Dal.PutRptMain(Report))
        Return Report.IDNum
    End Function

    Private Shared Function NewJob(ByVal Type As SDL.JobType, ByVal Export As SDL.ExportType) As Short
        Dim Job As New SDL.JobDetail With {.ProGrpIDNum = Data.Group, .JobType = Type, .ExportType = Export, .Name = "job"}
        Job.IDNum = Data.Dal.GetNextJobNumber
        Assert.True(Data.Dal.PutJobObject(Job))
        Return Job.IDNum
    End Function

    ''' <summary>Customer data in the ReportData DSN's database, which the ODBC tests also fill.</summary>
    Private Shared Sub MakeRecipients()
        ' The create database statement runs against master and the other two against OdbcData, so
        ' the database must exist before the table and row statements.
        For Each Statement As String In {"create database [OdbcData]", "create table FormsRecipients (Id int, Email nvarchar(100), Region nvarchar(20))",
                                         "insert into FormsRecipients values (1, 'ann@example.test', 'North')"}
            Try
                ' Each statement has its own Try, so an SqlException on one, such as the database
                ' already existing, does not stop the next.
                TestDatabase.Scalar(If(Statement.StartsWith("create database"), "master", "OdbcData"), Statement)
            Catch ex As SqlException
                ' Already there from an earlier test.
            End Try
        Next
    End Sub

#End Region

#Region "Jobs"

    ''' <summary>
    ''' Each case names an optType radio and an opt destination radio. Alt has no destination and is
    ''' given a command instead.
    ''' </summary>
    <Theory>
    <InlineData("Normal", "Printer")>
    <InlineData("Normal", "Email")>
    <InlineData("Normal", "File")>
    <InlineData("Normal", "FileEmail")>
    <InlineData("Normal", "FTP")>
    <InlineData("Normal", "FTPEmail")>
    <InlineData("Normal", "EmbeddedEmail")>
    <InlineData("Bulk", "FTPEmail")>
    <InlineData("Mass", "FileEmail")>
    <InlineData("Alt", "")>
    Public Sub JobOfEachTypeAndDestinationIsSavedAndReadBack(ByVal Type As String, ByVal Destination As String)
        Using New Answers
            ' Passing 0 opens a new job. Its number is read from JobIDNum before saving so the row
            ' can be fetched afterwards.
            Dim Form As Job = Shown(New Job(Data.Dal, Data.Group, 0))
            Dim Id As Short = Form.JobIDNum
            Part(Of TextBox)(Form, "txtName").Text = Type & " " & Destination
            Dim TypeOption As RadioButton = Part(Of RadioButton)(Form, "optType" & Type)
            ' PerformClick does nothing on a disabled button, so the type must be enabled first,
            ' which it is within the trial.
            Assert.True(TypeOption.Enabled)
            ' PerformClick runs the option's click handler, which setting Checked alone would not.
            TypeOption.PerformClick()
            If Type = "Alt" Then
                Part(Of TextBox)(Form, "txtAltCommand").Text = "/bin/true"
            Else
                Part(Of RadioButton)(Form, "opt" & Destination).Checked = True
                ' The printer named PDF is the name that PrinterName is compared with after
                ' saving.
                If Destination = "Printer" Then Part(Of ComboBox)(Form, "cmbPrinters").SelectedItem = "PDF"
                If Destination.StartsWith("File") Then Part(Of TextBox)(Form, "txtFileLocation").Text = Data.Folder
                ' Index 0 is the FTP server added in MakeData, so the saved FTPIDNum is above 0.
                If Destination.StartsWith("FTP") Then Part(Of ComboBox)(Form, "cmbFTP").SelectedIndex = 0
                If Destination.Contains("Email") Then
                    Part(Of TextBox)(Form, "txtEmailTo").Text = "to@example.test"
                    Part(Of ComboBox)(Form, "cmbEmailAccount").SelectedIndex = 0
                End If
                ' A Mass job also needs a data source, so the first DSN is chosen.
                If Type = "Mass" Then Part(Of ComboBox)(Form, "cmbMDDSNList").SelectedIndex = 0
            End If
            Raise(Form, "cmdSave_Click")
            Quit(Form)

            ' The saved job is read back through the DAL, not from the form.
            Dim Saved As SDL.JobDetail = Data.Dal.GetJobDetailDetails(Id)
            Assert.Equal(Type & " " & Destination, Saved.Name)
            ' Normal, Bulk and Mass parse directly to SDL.JobType members. Alt is the one name
            ' that maps to a differently named member, Alternate.
            Assert.Equal(If(Type = "Alt", SDL.JobType.Alternate, [Enum].Parse(GetType(SDL.JobType), Type)), Saved.JobType)
            If Type = "Alt" Then
                Assert.Equal("/bin/true", Saved.AltAppLocation)
            Else
                ' Each destination text equals its ExportType member name, for example "FTPEmail".
                Assert.Equal(Destination, Saved.ExportType.ToString)
                If Destination = "Printer" Then Assert.Equal("PDF", Saved.PrinterName)
                If Destination.StartsWith("File") Then Assert.Equal(Data.Folder, Saved.FileLocation)
                If Destination.StartsWith("FTP") Then Assert.True(Saved.FTPIDNum > 0)
                If Destination.Contains("Email") Then Assert.Equal("to@example.test", Saved.EmailAddress)
            End If

            ' Opened again, the form shows what was saved.
            Dim Again As Job = Shown(New Job(Data.Dal, Data.Group, Id))
            Assert.True(Part(Of RadioButton)(Again, "optType" & Type).Checked)
            If Type <> "Alt" Then Assert.True(Part(Of RadioButton)(Again, "opt" & Destination).Checked)
            Quit(Again)
        End Using
    End Sub

    ''' <summary>
    ''' The loop makes one new Mass job with hand-written SQL, then another that picks its table.
    ''' </summary>
    <Fact>
    Public Sub MassJobConnectsToItsDataSourceAndSavesManualAndAutoSql()
        MakeRecipients()
        ' The question about manually entering the table name is answered Yes for both passes. In
        ' the second pass, the name comes from txtMDManualTableName.
        Using New Answers("manually enter the table name?", DialogResult.Yes)
            For Each Manual As Boolean In {True, False}
                Dim Form As Job = Shown(New Job(Data.Dal, Data.Group, 0))
                Part(Of RadioButton)(Form, "optTypeMass").PerformClick()
                Dim Pages As TabControl = Part(Of TabControl)(Form, "tabJob")
                ' The Mass tab is found by its page Name and selected before connecting.
                Pages.SelectedTab = Pages.TabPages.Cast(Of TabPage).First(Function(Page) Page.Name = "Mass")
                Dim Sources As ComboBox = Part(Of ComboBox)(Form, "cmbMDDSNList")
                ' The ReportData entry is found by its text beginning, because the combo shows
                ' more after the DSN name.
                Sources.SelectedIndex = Sources.Items.Cast(Of Object).ToList.FindIndex(Function(Item) CStr(Item).StartsWith("ReportData "))
                Part(Of TextBox)(Form, "txtMDautoUID").Text = "sa"
                Part(Of TextBox)(Form, "txtMDautoPassword").Text = TestDatabase.Password
                Raise(Form, "cmdMDautoConnect_Click")
                ' After a successful connect, the button's text changes to Disconnect.
                Assert.Equal("Disconnect", Part(Of Button)(Form, "cmdMDautoConnect").Text)
                If Manual Then
                    Part(Of TabControl)(Form, "tabMDMaster").SelectedTab = Part(Of TabPage)(Form, "tabMDMasterManual")
                    Part(Of TextBox)(Form, "txtMDCurrentSQL").Text = "SELECT Id, Email FROM FormsRecipients"
                    Raise(Form, "cmdMDmanualExecuteSQL_Click")
                    ' The placeholder new row is left out, so only the one inserted recipient is
                    ' counted.
                    Assert.Equal(1, Part(Of DataGridView)(Form, "grdMDmanualPreview").Rows.Cast(Of DataGridViewRow).Count(Function(Row) Not Row.IsNewRow))
                    Part(Of ComboBox)(Form, "cmbMDmanVarLink1").Text = "Email"
                Else
                    Part(Of TextBox)(Form, "txtMDManualTableName").Text = "FormsRecipients"
                    Raise(Form, "cmbMDautoTables_SelectedIndexChanged")
                    Assert.Contains("Email", Part(Of ComboBox)(Form, "cmbMDVarLink1").Items.Cast(Of Object).Select(Function(Item) CStr(Item)))
                    Part(Of ComboBox)(Form, "cmbMDVarLink1").Text = "Email"
                End If
                Raise(Form, "cmdSave_Click")
                ' The options are read after the save handler and before the form is closed.
                Dim Options As SDL.MassDistributionOptions = Data.Dal.GetMassDistribution(Form.JobIDNum)
                Quit(Form)
                ' Only the DSN name is stored, without the rest of the combo's text.
                Assert.Equal("ReportData", Options.DSNName)
                Assert.Equal("Email", Options.Variable1)
                If Manual Then
                    Assert.Equal(SDL.SQLMode.ManualSQL, Options.SQLmode)
                    Assert.Equal("SELECT Id, Email FROM FormsRecipients", Options.SQLText.Trim)
                Else
                    Assert.Equal(SDL.SQLMode.AutoSQL, Options.SQLmode)
                    Assert.Equal("FormsRecipients", Options.SelectedTable)
                    ' In the auto mode the SQL is built by the form, so only its FROM is checked.
                    Assert.Contains("FROM", Options.SQLText)
                End If
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ConnectingWithNoDataSourceChosenAsksForOne()
        ' Said is kept outside the Using so its messages can be read after it is disposed.
        Dim Said As New Answers
        Using Said
            Dim Form As Job = Shown(New Job(Data.Dal, Data.Group, 0))
            Part(Of RadioButton)(Form, "optTypeMass").PerformClick()
            ' An index of -1 clears the choice, so the connect handler must refuse and leave the
            ' button reading Connect.
            Part(Of ComboBox)(Form, "cmbMDDSNList").SelectedIndex = -1
            Raise(Form, "cmdMDautoConnect_Click")
            Assert.Equal("Connect", Part(Of Button)(Form, "cmdMDautoConnect").Text)
            Quit(Form)

            Dim Item As Items = Shown(New Items(Data.Dal, Data.Group, NewJob(SDL.JobType.Normal, SDL.ExportType.Email), False, False, 0, True, True))
            Part(Of ComboBox)(Item, "cmbDSNList").SelectedIndex = -1
            Raise(Item, "cmdImportConnect_Click")
            Assert.Equal("Connect", Part(Of Button)(Item, "cmdImportConnect").Text)
            Quit(Item)
        End Using
        ' The same message must come once from the Job form and once from the Items form.
        Assert.Equal(2, Said.Said.Where(Function(Text) Text = "You must select a DSN name before you connect.").Count)
    End Sub

    <Fact>
    Public Sub ANameTooLongToStoreIsNotSaved()
        Dim Said As New Answers
        Using Said
            Dim Form As Job = Shown(New Job(Data.Dal, Data.Group, 0))
            ' A 25-character name is too long to store. The job's stored name stays empty, and the
            ' form says why.
            Part(Of TextBox)(Form, "txtName").Text = New String("x"c, 25)
            Raise(Form, "cmdSave_Click")
            Assert.Equal("", Data.Dal.GetJobDetailDetails(Form.JobIDNum).Name)
            Quit(Form)
        End Using
        Assert.Contains("One or more of the fields are to long to store. Please shorten and save again.", Said.Said)
    End Sub

    <Fact>
    Public Sub ASecondReportItemNeedsBulkDistribution()
        ' This Normal email job already has one item before the form adds another.
        Dim Id As Short = NewJob(SDL.JobType.Normal, SDL.ExportType.Email)
        NewItem(Id)
        ' In the trial the Normal job becomes a Bulk job and the item form opens (closed here, the item not kept).
        Using New Answers("Do you want to save this Item?", DialogResult.No)
            Dim Form As Job = Shown(New Job(Data.Dal, Data.Group, Id))
            Raise(Form, "mnuItemAdd_Click")
            Assert.True(Part(Of RadioButton)(Form, "optTypeBulk").Checked)
            Quit(Form)
        End Using
        ' The item form was answered No, so the job still has only its first item.
        Assert.Equal(1, Data.Dal.GetAllItems(Id).Tables(0).Rows.Count)

        ' Past the trial's end Bulk, Mass and encryption are off, and a second item is refused.
        Db.Register(Data.Dal, 0)
        Dim Said As New Answers
        Try
            Dim Form As Job = Shown(New Job(Data.Dal, Data.Group, Id))
            Assert.False(Part(Of RadioButton)(Form, "optTypeBulk").Enabled)
            Assert.False(Part(Of RadioButton)(Form, "optTypeMass").Enabled)
            Assert.False(Part(Of CheckBox)(Form, "chkEnableEncryption").Enabled)
            Raise(Form, "mnuItemAdd_Click")
            Quit(Form)
            ' The Export form is built but never shown, since only its option's Enabled state is
            ' checked.
            Dim Export As New Export(Data.Dal, Data.Group, Id, 0, 0)
            Assert.False(Part(Of RadioButton)(Export, "optAttachSecurePDF").Enabled)
            Export.Dispose()
        Finally
            Said.Dispose()
            Db.Register(Data.Dal, 31)
        End Try
        ' The refused item is the only message, so nothing else asks or warns after the trial.
        Assert.Equal({"You can only add additional reports with the Bulk Distribution Module."}, Said.Said.ToArray)
    End Sub

#End Region

#Region "Items and exports"

    <Fact>
    Public Sub ItemWithTypedParametersAndAnExportIsSavedAndEdited()
        Dim Job As Short = NewJob(SDL.JobType.Normal, SDL.ExportType.Email)
        Dim Report As Short = NewReport()
        Dim ItemId As Short
        Using Answers As New Answers
            Dim Form As Items = Shown(New Items(Data.Dal, Data.Group, Job, False, False, 0, True, True))
            ' The new item's number is read from the form before anything is saved.
            ItemId = Part(Of Short)(Form, "cls_ItemIDNum")
            Part(Of TextBox)(Form, "txtName").Text = "Sales item"
            Dim Reports As ComboBox = Part(Of ComboBox)(Form, "cmbReportList")
            ' The reports list holds DataRowView rows, and the one whose "ID No" matches the new
            ' report is selected.
            Reports.SelectedIndex = Reports.Items.Cast(Of DataRowView).ToList.FindIndex(Function(Row) CShort(Row("ID No")) = Report)
            ' The handler lists the report's parameters in file order.
            Raise(Form, "cmbReportList_SelectedIndexChanged")
            Dim Parameters As ListBox = Part(Of ListBox)(Form, "lstParmsList")
            Assert.Equal({"Region", "Period", "Minimum"}, Parameters.Items.Cast(Of String).ToArray)

            Parameters.SelectedItem = "Region"
            ' Region is discrete, so only the first value box is used, and it offers the file's
            ' two defaults.
            Assert.Equal("Discrete", Part(Of TextBox)(Form, "txtPrompType").Text)
            Assert.Equal({"North", "South"}, Part(Of ComboBox)(Form, "cmbCurrentValue1").Items.Cast(Of Object).Select(Function(Value) CStr(Value)).ToArray)
            Part(Of ComboBox)(Form, "cmbCurrentValue1").Text = "North"
            Raise(Form, "cmdAddParm_Click")
            Parameters.SelectedItem = "Period"
            ' Period is a range, so the second value box holds the upper bound.
            Assert.Equal("Range", Part(Of TextBox)(Form, "txtPrompType").Text)
            Part(Of ComboBox)(Form, "cmbCurrentValue1").Text = "2024-01-01"
            Part(Of ComboBox)(Form, "cmbCurrentValue2").Text = "2024-03-31"
            Raise(Form, "cmdAddParm_Click")
            Parameters.SelectedItem = "Minimum"
            Part(Of ComboBox)(Form, "cmbCurrentValue1").Text = "250"
            Raise(Form, "cmdAddParm_Click")

            ' The export through the Export form, as the Add button opens it.
            Answers.OnDialog = Sub(Dialog As Form)
                                   Part(Of RadioButton)(Dialog, "optAttachXLS").Checked = True
                                   Raise(Dialog, "cmdSave_Click")
                               End Sub
            Raise(Form, "cmdAddExport_Click")
            Assert.Equal(1, Part(Of DataGridView)(Form, "grdExports").Rows.Count)
            ' Saving goes to the database through this handler before the form is closed.
            Raise(Form, "cmdSavetoDatabase")
            Quit(Form)
            ' No message box may appear anywhere in the item's round trip.
            Assert.Empty(Answers.Said)
        End Using

        Dim Saved As SDL.ItemDetail = Data.Dal.GetItemObject(ItemId)
        Assert.Equal("Sales item", Saved.Name)
        Assert.Equal(Report, Saved.RptIDNum)
        Assert.Equal("North", Data.Dal.GetParameterData(ItemId, "Region", SDL.ParmKind.Discrete).Single.DiscreteValue)
        ' Only the beginning of the stored range end is compared, leaving any further text out.
        Assert.StartsWith("2024-03-31", Data.Dal.GetParameterData(ItemId, "Period", SDL.ParmKind.Range).Single.RangeEnd)
        Assert.Equal("250", Data.Dal.GetParameterData(ItemId, "Minimum", SDL.ParmKind.Discrete).Single.DiscreteValue)
        ' The first column of the single export row is the export's number.
        Dim ExportId As Short = CShort(Data.Dal.GetAllExports(ItemId).Tables(0).Rows.Cast(Of DataRow).Single()(0))
        Assert.Equal(SDL.AttachType.XLS, Data.Dal.GetExportObject(ExportId).AttachmentType)

        ' Opened again: the values are back, and the export is edited through its menu.
        Using Answers As New Answers
            Dim Form As Items = Shown(New Items(Data.Dal, Data.Group, Job, False, False, ItemId, True, True))
            Part(Of ListBox)(Form, "lstParmsList").SelectedItem = "Region"
            ' Selecting Region fills grdParameters with its stored value.
            Assert.Equal("North", CStr(Part(Of DataGridView)(Form, "grdParameters").Rows(0).Cells(0).Value))
            Part(Of DataGridView)(Form, "grdExports").Rows(0).Selected = True
            Answers.OnDialog = Sub(Dialog As Form)
                                   Part(Of RadioButton)(Dialog, "optAttachCSV").Checked = True
                                   Raise(Dialog, "cmdSave_Click")
                               End Sub
            ' The menu's edit runs the same Export dialog, now switched to CSV.
            Part(Of ToolStripMenuItem)(Form, "mnuExportEdit").PerformClick()
            Quit(Form)
            Assert.Empty(Answers.Said)
        End Using
        Assert.Equal(SDL.AttachType.CSV, Data.Dal.GetExportObject(ExportId).AttachmentType)
    End Sub

    ''' <summary>
    ''' Each format sets a default file name of "Attachment." plus its extension. DOXLS shares xls,
    ''' and HTML and HTML32 share htm.
    ''' </summary>
    <Theory>
    <InlineData("PDF", "pdf")>
    <InlineData("XLS", "xls")>
    <InlineData("DOXLS", "xls")>
    <InlineData("CSV", "csv")>
    <InlineData("DOC", "doc")>
    <InlineData("TXT", "txt")>
    <InlineData("HTML", "htm")>
    <InlineData("HTML32", "htm")>
    <InlineData("RPT", "rpt")>
    Public Sub ExportOfEachFormatIsStoredAndLoadedBack(ByVal Format As String, ByVal Extension As String)
        Dim Item As Short = NewItem(NewJob(SDL.JobType.Normal, SDL.ExportType.Email))
        ' A new export is opened for the item, and its number is read from the form before
        ' applying.
        Dim Form As Export = Shown(New Export(Data.Dal, Data.Group, 0, Item, 0))
        Dim Id As Short = Part(Of Short)(Form, "CLS_ExportIDNum")
        Part(Of RadioButton)(Form, "optAttach" & Format).Checked = True
        ' With the tab box checked, the stored separator must read back as 11.
        If Format = "CSV" Then Part(Of CheckBox)(Form, "chkSeparatorTab").Checked = True
        ' Apply stores the export while the form stays open, and Quit then closes it without the
        ' save question.
        Raise(Form, "cmdApply_Click")
        Quit(Form)
        Dim Saved As SDL.ExportObject = Data.Dal.GetExportObject(Id)
        Assert.Equal("Attachment." & Extension, Saved.FileName)
        If Format = "CSV" Then Assert.Equal(11, CInt(Saved.Separator))
        Dim Again As Export = Shown(New Export(Data.Dal, Data.Group, 0, Item, Id))
        Assert.True(Part(Of RadioButton)(Again, "optAttach" & Format).Checked)
        Quit(Again)
    End Sub

    <Fact>
    Public Sub SecurePdfPasswordsAreStoredEncrypted()
        Dim Item As Short = NewItem(NewJob(SDL.JobType.Normal, SDL.ExportType.Email))
        Dim Form As Export = Shown(New Export(Data.Dal, Data.Group, 0, Item, 0))
        Dim Id As Short = Part(Of Short)(Form, "CLS_ExportIDNum")
        Assert.True(Part(Of RadioButton)(Form, "optAttachSecurePDF").Enabled)
        Part(Of RadioButton)(Form, "optAttachSecurePDF").Checked = True
        ' Both password kinds are set in turn, each through its own option and text box.
        Part(Of RadioButton)(Form, "optSecureUserMaster").Checked = True
        Part(Of TextBox)(Form, "txtSecureMasterPassword").Text = "master-pw"
        Part(Of RadioButton)(Form, "optSecureUserUser").Checked = True
        Part(Of TextBox)(Form, "txtSecureUserPassword").Text = "user-pw"
        Raise(Form, "cmdApply_Click")
        Quit(Form)
        Dim Saved As SDL.ExportObject = Data.Dal.GetExportObject(Id)
        Dim Key As String = Data.Dal.clsCurrentSoftwareSettings.GlobalCypherKey
        Assert.Equal(SDL.AttachType.SPDF, Saved.AttachmentType)
        ' The master password must not be stored as typed, but must decrypt with the global key
        ' back to what was entered.
        Assert.NotEqual("master-pw", Saved.MasterPassword)
        Assert.Equal("master-pw", Data.Dal.DecryptData(Saved.MasterPassword, Key))
        Assert.Equal("user-pw", Data.Dal.DecryptData(Saved.UserPassword, Key))
        Dim Again As Export = Shown(New Export(Data.Dal, Data.Group, 0, Item, Id))
        ' The form decrypts the password again to show it.
        Assert.Equal("master-pw", Part(Of TextBox)(Again, "txtSecureMasterPassword").Text)
        Quit(Again)
    End Sub

    <Fact>
    Public Sub AnExportNeedsAReportItem()
        Dim Said As New Answers
        Using Said
            Dim Form As Job = Shown(New Job(Data.Dal, Data.Group, NewJob(SDL.JobType.Normal, SDL.ExportType.Email)))
            ' No item is selected in a newly opened job, so adding an export is refused.
            Raise(Form, "mnuExportAdd_Click")
            Quit(Form)
        End Using
        Assert.Equal({"You must select a Report Item to add a new export."}, Said.Said.ToArray)
    End Sub

#End Region

#Region "Reports"

    <Fact>
    Public Sub ReportGroupAppliedTwiceIsAddedOnceAndRenamed()
        Dim Form As ReportGroup = Shown(New ReportGroup(Data.Dal, 0))
        Part(Of TextBox)(Form, "txtGroupName").Text = "Monthly"
        Part(Of TextBox)(Form, "txtGroupDescription").Text = "month end"
        ' A second Apply must update the group added by the first, not add another, so only the
        ' renamed "Month end" remains.
        Raise(Form, "cmdApply_Click")
        Raise(Form, "cmdApply_Click")
        Part(Of TextBox)(Form, "txtGroupName").Text = "Month end"
        Raise(Form, "cmdSave_Click")
        Form.Dispose()
        Dim Names As List(Of String) = Data.Dal.GetAllRPTGroups.Tables(0).Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row("Name"))).ToList
        Assert.DoesNotContain("Monthly", Names)
        Assert.Single(Names, "Month end")
        ' DataTable.Select filters by name to find the group's number for reopening.
        Dim Id As Short = CShort(Data.Dal.GetAllRPTGroups.Tables(0).Select("Name = 'Month end'")(0)("ID Num"))
        Dim Again As ReportGroup = Shown(New ReportGroup(Data.Dal, Id))
        Assert.Equal("month end", Part(Of TextBox)(Again, "txtGroupDescription").Text)
        Again.Dispose()
    End Sub

    <Fact>
    Public Sub ReportFileIsAddedWithItsConnectionsScannedAndSaved()
        Dim Id As Short
        ' The file dialog that Open_Report shows is answered with the Sales report's path.
        Using New Answers With {.FilePath = Data.ReportFile}
            Dim Form As ReportObject = Shown(New ReportObject(Data.Dal, 0))
            Id = Part(Of Short)(Form, "cls_RPTIDNum")
            Raise(Form, "Open_Report")
            Assert.Equal("Sales", Part(Of TextBox)(Form, "txtReportName").Text)
            Assert.Equal("Main Report", Part(Of TextBox)(Form, "txtConnSource").Text)
            Assert.Equal("Sales", Part(Of TextBox)(Form, "txtConnDatabase").Text)
            Part(Of TextBox)(Form, "txtConnPasswordDB").Text = "secret"
            ' Raising UpdateButtonStatus with cmdNextConn moves to the subreport's connection,
            ' while the typed password stays with the main one.
            Raise(Form, "UpdateButtonStatus", Part(Of Button)(Form, "cmdNextConn"))
            Assert.Equal("Sub Report", Part(Of TextBox)(Form, "txtConnSource").Text)
            Assert.Equal("Lines", Part(Of TextBox)(Form, "txtConnDatabase").Text)
            Assert.True(Part(Of CheckBox)(Form, "chkConnTrustedDB").Checked)
            Raise(Form, "cmdSave_Click")
            Form.Dispose()
        End Using
        Dim Saved As SDL.Report = Data.Dal.GetRptMain(Id)
        Assert.Equal(Data.ReportFile, Saved.Path)
        Dim Connections() As SDL.CRConnectionInfo = Data.Dal.GetAllConnectionData(Id)
        ' Each entry joins source, database, integrated-security flag and password. The main
        ' connection gives M, Sales, 0 and the typed password, and the trusted subreport gives S,
        ' Lines, 1 and nothing.
        Assert.Equal({"M:Sales:0:secret", "S:Lines:1:"}, Connections.Select(Function(C) C.Source & ":" & C.DatabaseName & ":" & C.IntegradedSecurity & ":" & C.Password).ToArray)
    End Sub

    <Fact>
    Public Sub AReportFileThatIsNotThereCannotBeSaved()
        Dim Id As Short
        Dim Said As New Answers("Do you want to save this Item?", DialogResult.No)
        Using Said
            Dim Form As ReportObject = Shown(New ReportObject(Data.Dal, 0))
            Id = Part(Of Short)(Form, "cls_RPTIDNum")
            Part(Of TextBox)(Form, "txtRPTLocation").Text = Path.Combine(Data.Folder, "missing.rpt")
            ' Scanning a missing file shows "File not found." and leaves Save disabled.
            Raise(Form, "ScanRPT")
            Assert.False(Part(Of Button)(Form, "cmdSave").Enabled)
            ' Close is used here rather than Quit, so the save question is asked and answered No.
            Form.Close()
        End Using
        Assert.Equal({"File not found.", "Do you want to save this Item?"}, Said.Said.ToArray)
        ' Answered No, the report's number is given up again.
        Assert.DoesNotContain(Id, Data.Dal.GetAllRPT(CShort(Data.Dal.GetAllRPTGroups.Tables(0).Rows(0)("ID Num"))).Tables(0).Rows.Cast(Of DataRow).Select(Function(Row) CShort(Row("ID No"))))
    End Sub

#End Region

End Class
