' Stand-in for the Crystal Reports class CrystalDecisions.CrystalReports.Engine.ReportDocument and its helpers (the
' real runtime can't be had here). Load reads a small plain-text report definition (README.md): its connections,
' parameter fields with default values and subreports. Export, PrintToPrinter and the viewer give the report's text:
' its name, connections and parameter values. Only the members the project calls.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportOptions
        Public Property EnableSaveDataWithReport As Boolean = True
        Public Property EnableSavePreviewPicture As Boolean = True
    End Class

    Public Class PrintOptions
        ''' <summary>Empty prints to the default printer.</summary>
        Public Property PrinterName As String = ""
    End Class

    Public Class Subreports
        Inherits List(Of ReportDocument)
    End Class

    ''' <summary>One connection of the report: server, database and logon.</summary>
    Public Class InternalConnectionInfo
        Implements IConnectionInfo

        Private ReadOnly Extra As New NameValuePairs2
        Friend Password As String = ""

        Public Property ServerName As String = "" Implements IConnectionInfo.ServerName
        Public Property DatabaseName As String = "" Implements IConnectionInfo.DatabaseName
        Public Property UserID As String = "" Implements IConnectionInfo.UserID
        Public Property IntegratedSecurity As Boolean Implements IConnectionInfo.IntegratedSecurity
        Public ReadOnly Property Type As ConnectionInfoType Implements IConnectionInfo.Type
            Get
                ' The type is fixed at CRQE here, whatever the definition says; the Crystal
                ' runtime reports the kind of the report's own data source.
                Return ConnectionInfoType.CRQE
            End Get
        End Property

        ''' <summary>The logon as name/value pairs: Data Source, Initial Catalog, User ID, Integrated Security.</summary>
        Public ReadOnly Property LogonProperties As NameValuePairs2 Implements IConnectionInfo.LogonProperties
            Get
                Dim Pairs As New NameValuePairs2
                Pairs.Add(New NameValuePair2("Data Source", ServerName))
                Pairs.Add(New NameValuePair2("Initial Catalog", DatabaseName))
                Pairs.Add(New NameValuePair2("User ID", UserID))
                Pairs.Add(New NameValuePair2("Integrated Security", IntegratedSecurity))
                Return Pairs
            End Get
        End Property

        ''' <summary>The definition's other keys of this connection.</summary>
        Public ReadOnly Property Attributes As DbConnectionAttributes Implements IConnectionInfo.Attributes
            Get
                Dim Result As New DbConnectionAttributes
                Result.Collection.AddRange(Extra)
                Return Result
            End Get
        End Property

        Public Sub SetConnection(ByVal server As String, ByVal database As String, ByVal integratedSecurity As Boolean) Implements IConnectionInfo.SetConnection
            ServerName = server
            DatabaseName = database
            Me.IntegratedSecurity = integratedSecurity
        End Sub

        Public Sub SetConnection(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String) Implements IConnectionInfo.SetConnection
            ServerName = server
            DatabaseName = database
            SetLogon(user, password)
        End Sub

        Public Sub SetLogon(ByVal user As String, ByVal password As String) Implements IConnectionInfo.SetLogon
            UserID = user
            Me.Password = password
        End Sub

        ''' <summary>Takes the pairs that name the server, database, user, password or integrated security.</summary>
        Public Sub SetLogonProperties(ByVal logonProperties As NameValuePairs2) Implements IConnectionInfo.SetLogonProperties
            For Each Pair As NameValuePair2 In logonProperties
                Dim Value As String = Convert.ToString(Pair.Value, CultureInfo.InvariantCulture)
                Select Case Convert.ToString(Pair.Name).Replace(" ", "").ToLowerInvariant()
                    Case "datasource", "server" : ServerName = Value
                    Case "initialcatalog", "database" : DatabaseName = Value
                    Case "userid", "user" : UserID = Value
                    Case "password" : Password = Value
                    Case "integratedsecurity" : IntegratedSecurity = ReportDocument.ToBoolean(Value)
                End Select
            Next
        End Sub

        Friend Sub SetKey(ByVal Key As String, ByVal Value As String)
            Select Case Key
                Case "server" : ServerName = Value
                Case "database" : DatabaseName = Value
                Case "user" : UserID = Value
                Case "password" : Password = Value
                Case "integratedsecurity" : IntegratedSecurity = ReportDocument.ToBoolean(Value)
                Case Else : Extra.Add(New NameValuePair2(Key, Value))
            End Select
        End Sub

        Friend Function Describe() As String
            If IntegratedSecurity Then Return "Server=" & ServerName & "; Database=" & DatabaseName & "; Integrated Security"
            Return "Server=" & ServerName & "; Database=" & DatabaseName & "; User=" & UserID
        End Function
    End Class

    ''' <summary>A table of the report; each connection of the report stands for one.</summary>
    Public Class Table
        Private ReadOnly Connection As InternalConnectionInfo

        Friend Sub New(ByVal Connection As InternalConnectionInfo)
            Me.Connection = Connection
        End Sub

        Public ReadOnly Property LogOnInfo As TableLogOnInfo
            Get
                Dim Info As New TableLogOnInfo
                With Info.ConnectionInfo
                    .ServerName = Connection.ServerName
                    .DatabaseName = Connection.DatabaseName
                    .UserID = Connection.UserID
                    .Password = Connection.Password
                    .Type = Connection.Type
                End With
                Return Info
            End Get
        End Property

        Public Sub ApplyLogOnInfo(ByVal logonInfo As TableLogOnInfo)
            With logonInfo.ConnectionInfo
                Connection.SetConnection(.ServerName, .DatabaseName, .UserID, .Password)
            End With
        End Sub
    End Class

    Public Class Tables
        Inherits List(Of Table)
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Tables
    End Class

    Public Class ReportDocument
        Implements IDisposable

        Private SourceFile As String
        Private Records As Integer

        Public ReadOnly Property ReportOptions As New ReportOptions
        Public ReadOnly Property PrintOptions As New PrintOptions
        Public ReadOnly Property ExportOptions As New ExportOptions
        Public ReadOnly Property DataSourceConnections As New DataSourceConnections
        Public ReadOnly Property Subreports As New Subreports
        ''' <summary>The main report's and every subreport's parameters (a subreport's carry its name in ReportName).</summary>
        Public ReadOnly Property ParameterFields As New ParameterFields
        Public ReadOnly Property Database As New Database
        Public Property Name As String = ""
        Public ReadOnly Property IsLoaded As Boolean
        Public ReadOnly Property HasSavedData As Boolean

        ''' <summary>True when the definition's Records is above 0.</summary>
        Public ReadOnly Property HasRecords As Boolean
            Get
                CheckLoaded()
                Return Records > 0
            End Get
        End Property

        ''' <summary>Reads a report definition file (README.md); fails when it is missing or not a report definition.</summary>
        Public Sub Load(ByVal filename As String)
            Close()
            ' A missing file raises FileNotFoundException here, and a file that is not a
            ' definition raises InvalidDataException; the Crystal runtime raises its own
            ' LoadSaveReportException for a report it cannot load.
            If filename Is Nothing OrElse Not File.Exists(filename) Then Throw New FileNotFoundException("Load report failed: the file was not found.", filename)
            Dim Lines As String() = File.ReadAllLines(filename)
            Dim Section As String = Nothing
            Dim Target As ReportDocument = Me
            Dim Connection As InternalConnectionInfo = Nothing
            Dim Parameter As ParameterField = Nothing
            Dim SeenReport As Boolean = False
            Name = Path.GetFileNameWithoutExtension(filename)
            Records = 1
            For LineNumber As Integer = 1 To Lines.Length
                Dim Line As String = Lines(LineNumber - 1).Trim()
                If Line = "" OrElse Line.StartsWith("#") OrElse Line.StartsWith(";") Then Continue For
                If Line.StartsWith("[") AndAlso Line.EndsWith("]") Then
                    Section = Line.Substring(1, Line.Length - 2).Trim().ToLowerInvariant()
                    If Not SeenReport AndAlso Section <> "report" Then Throw New InvalidDataException("Load report failed: " & filename & " is not a report definition.")
                    SeenReport = True
                    Select Case Section
                        Case "report"
                        Case "connection"
                            Connection = New InternalConnectionInfo
                            Target.DataSourceConnections.Add(Connection)
                            Target.Database.Tables.Add(New Table(Connection))
                        Case "parameter"
                            Parameter = New ParameterField
                            Target.ParameterFields.Add(Parameter)
                            If Target IsNot Me Then ParameterFields.Add(Parameter)
                        Case "subreport"
                            Target = New ReportDocument
                            Target._IsLoaded = True
                            Target.Records = 1
                            Subreports.Add(Target)
                        Case Else
                            Throw New InvalidDataException("Load report failed: unknown section [" & Section & "] at line " & LineNumber & ".")
                    End Select
                    Continue For
                End If
                Dim Equal As Integer = Line.IndexOf("="c)
                If Section Is Nothing OrElse Equal < 1 Then
                    Throw New InvalidDataException("Load report failed: " & filename & " is not a report definition (line " & LineNumber & ").")
                End If
                Dim Key As String = Line.Substring(0, Equal).Trim().ToLowerInvariant()
                Dim Value As String = Line.Substring(Equal + 1).Trim()
                Select Case Section
                    Case "report", "subreport"
                        Select Case Key
                            Case "name" : Target.Name = Value
                            Case "records" : Target.Records = Integer.Parse(Value, CultureInfo.InvariantCulture)
                            Case "saveddata" : Target._HasSavedData = ToBoolean(Value)
                        End Select
                    Case "connection"
                        Connection.SetKey(Key, Value)
                    Case "parameter"
                        SetParameterKey(Parameter, Key, Value)
                End Select
            Next
            If Section Is Nothing Then Throw New InvalidDataException("Load report failed: " & filename & " is not a report definition.")
            For Each Subreport As ReportDocument In Subreports
                For Each Field As ParameterField In Subreport.ParameterFields
                    Field.ReportName = Subreport.Name
                Next
            Next
            SourceFile = filename
            _IsLoaded = True
        End Sub

        Private Shared Sub SetParameterKey(ByVal Parameter As ParameterField, ByVal Key As String, ByVal Value As String)
            Select Case Key
                Case "name" : Parameter.Name = Value
                Case "prompt" : Parameter.PromptText = Value
                Case "type"
                    Parameter.ParameterValueType = CType([Enum].Parse(GetType(ParameterValueKind), Value & "Parameter", True), ParameterValueKind)
                Case "kind"
                    Parameter.DiscreteOrRangeKind = If(Value.ToLowerInvariant() = "range", DiscreteOrRangeKind.RangeValue, DiscreteOrRangeKind.DiscreteValue)
                Case "multiple" : Parameter.EnableAllowMultipleValue = ToBoolean(Value)
                Case "inuse" : Parameter.ParameterFieldUsage2 = If(ToBoolean(Value), ParameterFieldUsage2.InUse, ParameterFieldUsage2.NotInUse)
                Case "default"
                    Parameter.DefaultValues.Add(New ParameterDiscreteValue With {.Value = TypedValue(Parameter.ParameterValueType, Value)})
            End Select
        End Sub

        ''' <summary>A default value as the parameter's type: Decimal, Boolean, Date or String.</summary>
        Private Shared Function TypedValue(ByVal Kind As ParameterValueKind, ByVal Value As String) As Object
            Select Case Kind
                Case ParameterValueKind.NumberParameter, ParameterValueKind.CurrencyParameter
                    Return Decimal.Parse(Value, CultureInfo.InvariantCulture)
                Case ParameterValueKind.BooleanParameter
                    Return ToBoolean(Value)
                Case ParameterValueKind.DateParameter, ParameterValueKind.DateTimeParameter, ParameterValueKind.TimeParameter
                    Return DateTime.Parse(Value, CultureInfo.InvariantCulture)
                Case Else
                    Return Value
            End Select
        End Function

        Friend Shared Function ToBoolean(ByVal Value As String) As Boolean
            Select Case If(Value, "").Trim().ToLowerInvariant()
                Case "true", "yes", "1" : Return True
                Case Else : Return False
            End Select
        End Function

        Public Function OpenSubreport(ByVal subreportName As String) As ReportDocument
            CheckLoaded()
            For Each Subreport As ReportDocument In Subreports
                If String.Equals(Subreport.Name, subreportName, StringComparison.OrdinalIgnoreCase) Then Return Subreport
            Next
            Throw New ArgumentException("Invalid subreport name: " & subreportName)
        End Function

        ''' <summary>Drops the saved data, so the next export reads afresh.</summary>
        Public Sub Refresh()
            CheckLoaded()
            _HasSavedData = False
        End Sub

        Public Sub VerifyDatabase()
            ' Only checks that a report is loaded and reaches no database, unlike the Crystal
            ' runtime, which checks the report's tables against their database.
            CheckLoaded()
        End Sub

        ''' <summary>Writes the report's text in ExportOptions' format to the disk file that it names.</summary>
        Public Sub Export()
            CheckLoaded()
            Dim Destination As DiskFileDestinationOptions = TryCast(ExportOptions.ExportDestinationOptions, DiskFileDestinationOptions)
            ' Only a disk file destination is handled; any other destination type fails, while the
            ' Crystal runtime also exports to its other destination types, such as mail.
            If ExportOptions.ExportDestinationType <> ExportDestinationType.DiskFile OrElse Destination Is Nothing OrElse String.IsNullOrEmpty(Destination.DiskFileName) Then
                Throw New InvalidOperationException("Export failed: no disk file is named.")
            End If
            ReportWriter.Write(Me, ExportOptions.ExportFormatType, ExportOptions.FormatOptions, Destination.DiskFileName, SourceFile)
        End Sub

        ''' <summary>Prints the report's text to the printer that PrintOptions names; start and end page 0 print all.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            CheckLoaded()
            Dim Lines As New Queue(Of String)(ReportText().Split({vbCrLf}, StringSplitOptions.None))
            Using Document As New PrintDocument()
                Document.DocumentName = Name
                ' The name is checked against the installed printers first: Mono fails on an unknown one.
                If PrintOptions.PrinterName <> "" Then
                    If Not PrinterSettings.InstalledPrinters.Cast(Of String)().Contains(PrintOptions.PrinterName) Then
                        Throw New InvalidOperationException("Invalid printer specified: " & PrintOptions.PrinterName)
                    End If
                    Document.PrinterSettings.PrinterName = PrintOptions.PrinterName
                End If
                If Not Document.PrinterSettings.IsValid Then Throw New InvalidOperationException("Invalid printer specified: " & Document.PrinterSettings.PrinterName)
                Document.PrinterSettings.Copies = CShort(Math.Max(1, nCopies))
                Document.PrinterSettings.Collate = collated
                If startPageN > 0 Then
                    Document.PrinterSettings.PrintRange = PrintRange.SomePages
                    Document.PrinterSettings.FromPage = startPageN
                    Document.PrinterSettings.ToPage = Math.Max(startPageN, endPageN)
                End If
                Using TextFont As New Font(FontFamily.GenericSansSerif, 10)
                    AddHandler Document.PrintPage,
                        Sub(sender As Object, e As PrintPageEventArgs)
                            Dim Y As Single = e.MarginBounds.Top
                            While Lines.Count > 0 AndAlso Y + TextFont.GetHeight(e.Graphics) <= e.MarginBounds.Bottom
                                e.Graphics.DrawString(Lines.Dequeue(), TextFont, Brushes.Black, e.MarginBounds.Left, Y)
                                Y += TextFont.GetHeight(e.Graphics)
                            End While
                            e.HasMorePages = Lines.Count > 0
                        End Sub
                    Document.Print()
                End Using
            End Using
        End Sub

        Public Sub Close()
            _IsLoaded = False
            SourceFile = Nothing
            Records = 0
            _HasSavedData = False
            DataSourceConnections.Clear()
            Subreports.Clear()
            ParameterFields.Clear()
            Database.Tables.Clear()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Private Sub CheckLoaded()
            If Not IsLoaded Then Throw New InvalidOperationException("The report is not loaded.")
        End Sub

        ''' <summary>The report as label/value rows: its name, connections, parameter values and subreports.</summary>
        Friend Function ReportRows() As List(Of String())
            Dim Rows As New List(Of String())
            Rows.Add({"Report", Name})
            AddRows(Rows, Me, "", True)
            For Each Subreport As ReportDocument In Subreports
                Rows.Add({"Subreport", Subreport.Name})
                AddRows(Rows, Subreport, "  ", False)
            Next
            Return Rows
        End Function

        Private Shared Sub AddRows(ByVal Rows As List(Of String()), ByVal Report As ReportDocument, ByVal Indent As String, ByVal MainReport As Boolean)
            For i As Integer = 0 To Report.DataSourceConnections.Count - 1
                Rows.Add({Indent & "Connection " & (i + 1), CType(Report.DataSourceConnections(i), InternalConnectionInfo).Describe()})
            Next
            For Each Field As ParameterField In Report.ParameterFields
                If MainReport AndAlso Field.ReportName <> "" Then Continue For
                Rows.Add({Indent & "Parameter " & Field.Name, ValuesText(Field.CurrentValues)})
            Next
        End Sub

        Private Shared Function ValuesText(ByVal Values As ParameterValues) As String
            Dim Parts As New List(Of String)
            For Each Value As ParameterValue In Values
                If TypeOf Value Is ParameterRangeValue Then
                    Dim Range As ParameterRangeValue = CType(Value, ParameterRangeValue)
                    Parts.Add(If(Range.LowerBoundType = RangeBoundType.NoBound, "", Convert.ToString(Range.StartValue)) & " to " &
                              If(Range.UpperBoundType = RangeBoundType.NoBound, "", Convert.ToString(Range.EndValue)))
                Else
                    Parts.Add(Convert.ToString(CType(Value, ParameterDiscreteValue).Value))
                End If
            Next
            If Parts.Count = 0 Then Return "(no value)"
            Return String.Join(", ", Parts)
        End Function

        ''' <summary>The report as text, one "label: value" line a row.</summary>
        Friend Function ReportText() As String
            Dim Lines As New List(Of String)
            For Each Row As String() In ReportRows()
                Lines.Add(Row(0) & ": " & Row(1))
            Next
            Return String.Join(vbCrLf, Lines)
        End Function

    End Class

End Namespace
