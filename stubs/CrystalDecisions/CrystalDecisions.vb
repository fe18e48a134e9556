' Stand-in for the Crystal Reports renderer, which is not to be had here. It holds only the members
' that the sales slip report (POSPrPOSInv), its preview window (ShowReport) and the form's
' RefrPrntInv use. A report keeps the data and the parameter values it is given; no layout is
' rendered: the viewer shows them as plain text, and PrintReport writes that text to standard
' output, there being no printer.
Imports System.ComponentModel
Imports System.Data
Imports System.Text
Imports System.Windows.Forms

Namespace CrystalDecisions.Shared

    Public Interface IParameterField
        ReadOnly Property CurrentValue As Object
    End Interface

    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class

End Namespace

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class Section
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New List(Of Section)
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New List(Of CrystalDecisions.Shared.IParameterField)
    End Class

    Public Class ReportDocument
        Inherits Component

        Public ReadOnly Property ReportDefinition As New ReportDefinition
        Public ReadOnly Property DataDefinition As New DataDefinition
        Friend Property Data As DataTable

        Public Sub SetDataSource(ByVal dataSource As DataTable)
            Data = dataSource
        End Sub

        ''' <summary>
        ''' Without the report's definition the fields are made as they are set, by position.
        ''' </summary>
        Public Sub SetParameterValue(ByVal index As Integer, ByVal value As Object)
            While DataDefinition.ParameterFields.Count <= index
                DataDefinition.ParameterFields.Add(New ParameterField)
            End While
            CType(DataDefinition.ParameterFields(index), ParameterField).Value = value
        End Sub

        Private Class ParameterField
            Implements CrystalDecisions.Shared.IParameterField
            Public Property Value As Object
            Public ReadOnly Property CurrentValue As Object Implements CrystalDecisions.Shared.IParameterField.CurrentValue
                Get
                    Return Value
                End Get
            End Property
        End Class

        ''' <summary>
        ''' The report as plain text: a line of column names, a line a row, then the parameters.
        ''' </summary>
        Friend Function ToText() As String
            Dim text As New StringBuilder
            If Data IsNot Nothing Then
                text.AppendLine(String.Join(vbTab, Data.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
                For Each row As DataRow In Data.Rows
                    text.AppendLine(String.Join(vbTab, row.ItemArray))
                Next
            End If
            For i As Integer = 0 To DataDefinition.ParameterFields.Count - 1
                text.AppendLine("Parameter " & i & ": " & Convert.ToString(DataDefinition.ParameterFields(i).CurrentValue))
            Next
            Return text.ToString()
        End Function
    End Class

    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName As String
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String
    End Class

End Namespace

Namespace CrystalDecisions.ReportSource

    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String
    End Interface

    Public Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromMinutes(30)
    End Class

End Namespace

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits TextBox

        Private mReportSource As Object

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            ScrollBars = ScrollBars.Both
            WordWrap = False
            Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 9)
        End Sub

        Public Property ReportSource As Object
            Get
                Return mReportSource
            End Get
            Set(ByVal value As Object)
                mReportSource = value
                Text = CType(value, CrystalDecisions.CrystalReports.Engine.ReportDocument).ToText()
            End Set
        End Property

        Public Sub PrintReport()
            Console.Out.Write(Text)
        End Sub
    End Class

End Namespace
