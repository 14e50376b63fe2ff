' Stand-in for Microsoft.Reporting.WinForms' ReportViewer (a report renderer that can't be had here):
' shows the rows of the report's data source in a grid, one column per cell of the embedded report's
' table (header text from its first row, the field from "=Fields!NAME.Value" of its last row), and
' shows an error instead when the embedded report can't be found.
Imports System.Data
Imports System.Text.RegularExpressions
Imports System.Xml.Linq

Namespace Microsoft.Reporting.WinForms

    Public Enum DisplayMode
        Normal = 0
        PrintLayout = 1
    End Enum

    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object

        Public Sub New(ByVal name As String, ByVal dataSourceValue As Object)
            Me.Name = name
            Me.Value = dataSourceValue
        End Sub
    End Class

    Public Class LocalReport
        Public Property ReportEmbeddedResource As String
        Public ReadOnly Property DataSources As New List(Of ReportDataSource)
    End Class

    Public Class ServerReport
        Public Property BearerToken As String
    End Class

    Public Class ReportViewer
        Inherits UserControl

        Public ReadOnly Property LocalReport As New LocalReport
        Public ReadOnly Property ServerReport As New ServerReport
        Public ReadOnly Property DisplayMode As DisplayMode
        ''' <summary>The rendered report: a grid, or a label with the error.</summary>
        Public ReadOnly Property Surface As Control

        Public Sub SetDisplayMode(ByVal mode As DisplayMode)
            _DisplayMode = mode
        End Sub

        Public Sub RefreshReport()
            Dim objSurface As Control
            Try
                objSurface = RenderGrid()
            Catch ex As Exception
                objSurface = New Label With {.Text = ex.Message, .ForeColor = Color.Red}
            End Try
            Me.Controls.Clear()
            objSurface.Dock = DockStyle.Fill
            Me.Controls.Add(objSurface)
            _Surface = objSurface
        End Sub

        Private Function RenderGrid() As DataGridView
            Dim strName As String = LocalReport.ReportEmbeddedResource
            Dim objStream As IO.Stream = AppDomain.CurrentDomain.GetAssemblies().Where(Function(a) Not a.IsDynamic).
                Select(Function(a) a.GetManifestResourceStream(strName)).FirstOrDefault(Function(s) s IsNot Nothing)
            If objStream Is Nothing Then Throw New InvalidOperationException("レポート定義 '" & strName & "' が見つかりません。")
            Dim objDoc As XDocument
            Using objStream
                objDoc = XDocument.Load(objStream)
            End Using
            Dim ns As XNamespace = objDoc.Root.Name.Namespace
            Dim objRows As List(Of XElement) = objDoc.Descendants(ns + "TablixRow").ToList()
            Dim strHeaders As List(Of String) = objRows.First().Descendants(ns + "Value").Select(Function(v) v.Value).ToList()
            Dim strFields As List(Of String) = objRows.Last().Descendants(ns + "Value").Select(
                Function(v) Regex.Match(v.Value, "^=Fields!(\w+)\.Value$").Groups(1).Value).ToList()

            Dim objGrid As New DataGridView With {.ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False}
            For intCol As Integer = 0 To strFields.Count - 1
                objGrid.Columns.Add(strFields(intCol), strHeaders(intCol))
            Next
            For Each objSource As ReportDataSource In LocalReport.DataSources
                For Each objRow As DataRow In DirectCast(objSource.Value, DataTable).Rows
                    objGrid.Rows.Add(strFields.Select(Function(f) objRow(f)).ToArray())
                Next
            Next
            Return objGrid
        End Function

    End Class

End Namespace
