' Stand-in for the Crystal Reports runtime: CrystalDecisions.CrystalReports.Engine. A report keeps
' its data source and renders it as plain text (one block per table: the name, the column names,
' then one line per row, fields separated by tabs). Export writes that text to the path given;
' printing writes it to the Spool folder under the program folder.
Imports System.IO
Imports System.Text
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class PrintOptions
        Public PaperOrientation As PaperOrientation
        Public PaperSize As PaperSize
        Public PaperSource As PaperSource
        Public PrinterDuplex As PrinterDuplex
    End Class

    Public Class ReportDocument
        Implements IDisposable

        Private m_Source As Object
        Private m_PrintOptions As New PrintOptions

        Public ReadOnly Property PrintOptions() As PrintOptions
            Get
                Return m_PrintOptions
            End Get
        End Property

        ''' <summary>A DataSet or a DataTable.</summary>
        Public Sub SetDataSource(ByVal dataSource As Object)
            m_Source = dataSource
        End Sub

        Friend Function Render() As String
            Dim sb As New StringBuilder
            sb.Append(Me.GetType.Name).Append(vbCrLf)
            If TypeOf m_Source Is DataSet Then
                For Each t As DataTable In CType(m_Source, DataSet).Tables
                    RenderTable(t, sb)
                Next
            ElseIf TypeOf m_Source Is DataTable Then
                RenderTable(CType(m_Source, DataTable), sb)
            End If
            Return sb.ToString
        End Function

        Private Sub RenderTable(ByVal t As DataTable, ByVal sb As StringBuilder)
            sb.Append(vbCrLf).Append(t.TableName).Append(vbCrLf)
            For Each c As DataColumn In t.Columns
                If c.Ordinal > 0 Then sb.Append(vbTab)
                sb.Append(c.ColumnName)
            Next
            sb.Append(vbCrLf)
            For Each r As DataRow In t.Rows
                If r.RowState <> DataRowState.Deleted Then
                    For Each c As DataColumn In t.Columns
                        If c.Ordinal > 0 Then sb.Append(vbTab)
                        sb.Append(r(c).ToString)
                    Next
                    sb.Append(vbCrLf)
                End If
            Next
        End Sub

        ''' <summary>Plain text has no pages, so the page range prints the whole report.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Dim folder As String = Path.Combine(Path.GetDirectoryName(GetType(ReportDocument).Assembly.Location), "Spool")
            Directory.CreateDirectory(folder)
            Dim sb As New StringBuilder
            For i As Integer = 1 To nCopies
                sb.Append(Render())
            Next
            File.WriteAllText(Path.Combine(folder, Me.GetType.Name & "-" & Now.ToString("yyyyMMdd-HHmmss-fff") & ".txt"), sb.ToString)
        End Sub

        ''' <summary>Every format is written as the plain text.</summary>
        Public Sub ExportToDisk(ByVal formatType As ExportFormatType, ByVal fileName As String)
            File.WriteAllText(fileName, Render())
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_Source = Nothing
        End Sub

    End Class

    ''' <summary>The base of the report classes generated for .rpt files.</summary>
    Public Class ReportClass
        Inherits ReportDocument
    End Class

End Namespace
