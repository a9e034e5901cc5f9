' Stand-in for Telerik Reporting's report types (Telerik.Reporting: Report, ReportBook). A report
' here is plain data: a title, a few heading lines and its rows; the viewer shows them as they are.
Namespace Telerik.Reporting

    ''' <summary>What the viewer accepts: a single report or a book of reports.</summary>
    Public Interface IReportDocument
        ReadOnly Property Reports As IList(Of Report)
    End Interface

    ''' <summary>
    ''' A report: the program's report classes inherit it and fill Title, Subtitle, DataSource (a
    ''' DataTable) and Footer when they load their data.
    ''' </summary>
    Public Class Report
        Implements IReportDocument

        ''' <summary>The heading shown above the rows.</summary>
        Public Property Title As String = ""

        ''' <summary>Lines shown under the title (the filters, the document's header data).</summary>
        Public Property Subtitle As String = ""

        ''' <summary>The report's rows.</summary>
        Public Property DataSource As Object

        ''' <summary>Lines shown under the rows (totals).</summary>
        Public Property Footer As String = ""

        Public ReadOnly Property Reports As IList(Of Report) Implements IReportDocument.Reports
            Get
                Return New List(Of Report) From {Me}
            End Get
        End Property
    End Class

    ''' <summary>Several reports shown one after the other.</summary>
    Public Class ReportBook
        Implements IReportDocument

        Private ReadOnly _reports As New List(Of Report)

        Public ReadOnly Property Reports As IList(Of Report) Implements IReportDocument.Reports
            Get
                Return _reports
            End Get
        End Property
    End Class

End Namespace
