' Stand-in for the Microsoft ReportViewer WinForms control, a report renderer that no package
' registry serves for this framework. RefreshReport reads the embedded report definition from the
' program's assembly and shows the rows of the data source that its data set names in a
' read-only grid, one column for each of the report's fields.
Imports System.Reflection
Imports System.Xml.Linq

Namespace Microsoft.Reporting.WinForms

    Public Enum DisplayMode
        Normal
        PrintLayout
    End Enum

    Public Enum ZoomMode
        FullPage
        PageWidth
        Percent
    End Enum

    Public Class ReportDataSource
        Public Sub New(name As String, value As Object)
            Me.Name = name
            Me.Value = value
        End Sub
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class LocalReport
        Public Property ReportEmbeddedResource As String
        Public ReadOnly Property DataSources As New List(Of ReportDataSource)
    End Class

    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AutoGenerateColumns = False}
        Private ReadOnly message As New Label With {.Dock = DockStyle.Top, .AutoSize = True}

        Public Sub New()
            Controls.Add(grid)
            Controls.Add(message)
        End Sub

        Public ReadOnly Property LocalReport As New LocalReport
        ''' <summary>
        ''' Only stored; the grid is never zoomed.
        ''' </summary>
        Public Property ZoomMode As ZoomMode

        ''' <summary>
        ''' Empty body, so the display mode never changes here, while the real ReportViewer switches
        ''' to a print-layout view for PrintLayout.
        ''' </summary>
        Public Sub SetDisplayMode(mode As DisplayMode)
        End Sub

        ''' <summary>
        ''' Unlike the real viewer, no report layout is rendered. Only the first data set's fields
        ''' become grid columns, and the first textbox value becomes the heading line.
        ''' </summary>
        Public Sub RefreshReport()
            grid.Columns.Clear()
            grid.DataSource = Nothing
            Dim definition As IO.Stream = FindDefinition(LocalReport.ReportEmbeddedResource)
            If definition Is Nothing Then
                message.Text = "The report definition '" & LocalReport.ReportEmbeddedResource & "' could not be found."
                Return
            End If
            Dim report As XDocument
            Using definition
                report = XDocument.Load(definition)
            End Using
            Dim ns As XNamespace = report.Root.Name.Namespace
            Dim dataSet As XElement = report.Descendants(ns + "DataSet").First()
            Dim dataSetName As String = dataSet.Attribute("Name").Value
            Dim source As ReportDataSource = LocalReport.DataSources.FirstOrDefault(Function(d) d.Name = dataSetName)
            If source Is Nothing Then
                message.Text = "A data source instance has not been supplied for the data source '" & dataSetName & "'."
                Return
            End If
            message.Text = report.Descendants(ns + "Textbox").Select(Function(t) t.Descendants(ns + "Value").First().Value).FirstOrDefault()
            For Each field As XElement In dataSet.Descendants(ns + "Field")
                grid.Columns.Add(New DataGridViewTextBoxColumn With {
                    .Name = field.Attribute("Name").Value,
                    .HeaderText = field.Attribute("Name").Value,
                    .DataPropertyName = field.Element(ns + "DataField").Value,
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
            Next
            grid.DataSource = source.Value
        End Sub

        ' The definition is looked up by its manifest name in the assemblies that are loaded.
        Private Shared Function FindDefinition(name As String) As IO.Stream
            If String.IsNullOrEmpty(name) Then Return Nothing
            For Each candidate As Assembly In AppDomain.CurrentDomain.GetAssemblies()
                If candidate.IsDynamic Then Continue For
                Dim stream As IO.Stream = candidate.GetManifestResourceStream(name)
                If stream IsNot Nothing Then Return stream
            Next
            Return Nothing
        End Function
    End Class

End Namespace
