' Stand-in for the Crystal Reports namespace CrystalDecisions.Shared (the real runtime can't be had here):
' connection, parameter and export-option types, only the members the project calls.
Namespace CrystalDecisions.Shared

    Public Enum ConnectionInfoType
        Unknown = 0
        CRQE = 1
        SQL = 2
    End Enum

    ''' <summary>One data source connection of a report or subreport.</summary>
    Public Interface IConnectionInfo
        ReadOnly Property ServerName As String
        ReadOnly Property DatabaseName As String
        ReadOnly Property UserID As String
        Property IntegratedSecurity As Boolean
        ReadOnly Property Type As ConnectionInfoType
        ReadOnly Property LogonProperties As NameValuePairs2
        ReadOnly Property Attributes As DbConnectionAttributes
        Sub SetConnection(ByVal server As String, ByVal database As String, ByVal integratedSecurity As Boolean)
        Sub SetConnection(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)
        Sub SetLogon(ByVal user As String, ByVal password As String)
        Sub SetLogonProperties(ByVal logonProperties As NameValuePairs2)
    End Interface

    Public Class DataSourceConnections
        Inherits List(Of IConnectionInfo)
    End Class

    Public Class NameValuePair2
        Public Property Name As Object
        Public Property Value As Object
        Public Sub New(ByVal name As Object, ByVal value As Object)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

    Public Class NameValuePairs2
        Inherits List(Of NameValuePair2)
    End Class

    Public Class DbConnectionAttributes
        Public ReadOnly Property Collection As New NameValuePairs2
    End Class

    Public Class ConnectionInfo
        Public Property AllowCustomConnection As Boolean
        Public Property ServerName As String
        Public Property DatabaseName As String
        Public Property UserID As String
        Public Property Password As String
        Public Property Type As ConnectionInfoType
        Public Property Attributes As New DbConnectionAttributes
        Public Property LogonProperties As New NameValuePairs2
    End Class

    Public Class TableLogOnInfo
        Public Property ConnectionInfo As New ConnectionInfo
    End Class

    ' Parameters. The numbers match FenvaRel's ParmType, ParmKind and RangeType, which the engine assigns across.
    Public Enum ParameterValueKind
        NumberParameter = 0
        CurrencyParameter = 1
        BooleanParameter = 2
        DateParameter = 3
        StringParameter = 4
        DateTimeParameter = 5
        TimeParameter = 6
    End Enum

    Public Enum DiscreteOrRangeKind
        DiscreteValue = 0
        RangeValue = 1
        DiscreteAndRangeValue = 2
    End Enum

    Public Enum RangeBoundType
        NoBound = 0
        BoundExclusive = 1
        BoundInclusive = 2
    End Enum

    Public Enum ParameterFieldUsage2
        InUse = 1
        NotInUse = 2
    End Enum

    Public MustInherit Class ParameterValue
    End Class

    Public Class ParameterDiscreteValue
        Inherits ParameterValue
        Public Property Value As Object
    End Class

    Public Class ParameterRangeValue
        Inherits ParameterValue
        Public Property StartValue As Object
        Public Property EndValue As Object
        Public Property LowerBoundType As RangeBoundType = RangeBoundType.BoundInclusive
        Public Property UpperBoundType As RangeBoundType = RangeBoundType.BoundInclusive
    End Class

    Public Class ParameterValues
        Inherits List(Of ParameterValue)
        Public Property IsNoValue As Boolean
    End Class

    Public Class ParameterField
        Public Property Name As String
        ''' <summary>Empty for a main-report parameter, the subreport's name for a subreport's.</summary>
        Public Property ReportName As String = ""
        Public Property PromptText As String = ""
        Public Property ParameterFieldUsage2 As ParameterFieldUsage2 = ParameterFieldUsage2.InUse
        Public Property ParameterValueType As ParameterValueKind = ParameterValueKind.StringParameter
        Public Property DiscreteOrRangeKind As DiscreteOrRangeKind
        Public Property EnableAllowMultipleValue As Boolean
        Public Property DefaultValues As New ParameterValues
        Public Property CurrentValues As New ParameterValues
        ''' <summary>Whether the prompt asks for discrete values or ranges: the same as DiscreteOrRangeKind.</summary>
        Public ReadOnly Property PromptingType As DiscreteOrRangeKind
            Get
                Return DiscreteOrRangeKind
            End Get
        End Property
    End Class

    Public Class ParameterFields
        Inherits List(Of ParameterField)
    End Class

    ' Export options. ExportFormatType keeps the real runtime's numbers.
    Public Enum ExportDestinationType
        NoDestination = 0
        DiskFile = 1
    End Enum

    ''' <summary>
    ''' No member has the value 2. Members of the real enum such as RichText, EditableRTF and Xml
    ''' are not defined in this stub.
    ''' </summary>
    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport = 1
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
        HTML32 = 6
        HTML40 = 7
        ExcelRecord = 8
        Text = 9
        CharacterSeparatedValues = 10
    End Enum

    Public Class ExportOptions
        Public Property ExportDestinationType As ExportDestinationType
        Public Property ExportFormatType As ExportFormatType
        Public Property ExportDestinationOptions As Object
        Public Property FormatOptions As Object
    End Class

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String
    End Class

    Public Class PdfFormatOptions
        Public Property UsePageRange As Boolean
        Public Property CreateBookmarksFromGroupTree As Boolean
    End Class

    Public Class HTMLFormatOptions
        Public Property HTMLBaseFolderName As String
        Public Property HTMLFileName As String
        Public Property HTMLEnableSeparatedPages As Boolean
        Public Property HTMLHasPageNavigator As Boolean
    End Class

    Public Class TextFormatOptions
        Public Property CharactersPerInch As Integer
        Public Property LinesPerPage As Integer
    End Class

    Public Enum CsvExportMode
        Legacy = -1
        Standard = 0
    End Enum

    ' The numbers match FenvaRel's ExportSections as the engine maps them.
    Public Enum CsvExportSectionsOption
        Export = 0
        ExportIsolated = 1
        DoNotExport = 2
    End Enum

    Public Class CharacterSeparatedValuesFormatOptions
        ''' <summary>The quote put round each value.</summary>
        Public Property Delimiter As String = """"
        ''' <summary>The text between two values.</summary>
        Public Property SeparatorText As String = ","
        Public Property ExportMode As CsvExportMode
        Public Property ReportSectionsOption As CsvExportSectionsOption
        Public Property GroupSectionsOption As CsvExportSectionsOption
    End Class

    ' The numbers match FenvaRel's CRSections and PageHeaderFooter, which the engine assigns across.
    Public Enum AreaSectionKind
        ReportHeader = 1
        PageHeader = 2
        GroupHeader = 3
        Detail = 4
        GroupFooter = 5
        PageFooter = 7
        ReportFooter = 8
        WholeReport = 255
    End Enum

    Public Enum ExportPageAreaKind
        NoPageArea = 0
        OncePerReport = 1
        OnEachPage = 2
    End Enum

    Public Class ExcelFormatOptions
        Public Property ExcelUseConstantColumnWidth As Boolean
        Public Property ExcelConstantColumnWidth As Double
        Public Property ExcelAreaType As AreaSectionKind
        Public Property ExcelAreaGroupNumber As Integer
        Public Property ExportPageHeadersAndFooters As ExportPageAreaKind
        Public Property ExportPageBreaksForEachPage As Boolean
        Public Property ConvertDateValuesToString As Boolean
        Public Property ShowGridLines As Boolean
    End Class

    Public Class ExcelDataOnlyFormatOptions
        Public Property ExcelUseConstantColumnWidth As Boolean
        Public Property ExcelConstantColumnWidth As Double
        Public Property ExcelAreaType As AreaSectionKind
        Public Property ExcelAreaGroupNumber As Integer
        Public Property ExportObjectFormatting As Boolean
        Public Property ExportImages As Boolean
        Public Property UseWorksheetFunctionsForSummaries As Boolean
        Public Property MaintainRelativeObjectPosition As Boolean
        Public Property MaintainColumnAlignment As Boolean
        Public Property ExportPageHeaderAndPageFooter As Boolean
        Public Property SimplifyPageHeaders As Boolean
        Public Property ShowGroupOutlines As Boolean
    End Class

End Namespace
