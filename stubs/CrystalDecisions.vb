' Stand-in for the report renderer: report documents with parameters, data and a record selection formula, and a viewer that shows them as text.
Imports System.Collections.Generic
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Private _data As DataTable
        Private ReadOnly _fields As New ParameterFields
        Public Property RecordSelectionFormula As String = ""

        ''' <summary>A DataTable, or a DataSet whose first table is used.</summary>
        Public Sub SetDataSource(ByVal dataSource As Object)
            ' A DataSet gives only its first table here, whereas the real ReportDocument binds the
            ' DataSet's tables to the report's own tables by name.
            If TypeOf dataSource Is DataSet Then
                _data = CType(dataSource, DataSet).Tables(0)
            Else
                _data = CType(dataSource, DataTable)
            End If
        End Sub

        Public ReadOnly Property ParameterFields As ParameterFields
            Get
                Return _fields
            End Get
        End Property

        ''' <summary>The data rows that pass RecordSelectionFormula, whose {Table.Column} fields become row-filter columns.</summary>
        Friend Function SelectedRows() As DataRow()
            If _data Is Nothing Then Return New DataRow() {}
            ' The Crystal formula is rewritten into a DataTable.Select filter by dropping the
            ' table name from each {Table.Column}, whereas the real engine evaluates Crystal
            ' formula syntax itself, so formulas using Crystal-only functions can fail or match
            ' differently here.
            Return _data.Select(Regex.Replace(If(RecordSelectionFormula, ""), "\{\w+\.(\w+)\}", "[$1]"))
        End Function

        Friend ReadOnly Property Data As DataTable
            Get
                Return _data
            End Get
        End Property
    End Class

    Public Class ReportClass
        Inherits ReportDocument

        ''' <summary>Each report class declares the parameters its layout has; any other name throws.</summary>
        Protected Sub DeclareParameters(ByVal ParamArray names() As String)
            For Each name As String In names
                ParameterFields.Add(name)
            Next
        End Sub
    End Class

    Public Class ParameterFields
        Private ReadOnly _fields As New List(Of ParameterField)

        Default Public ReadOnly Property Item(ByVal name As String) As ParameterField
            Get
                For Each field As ParameterField In _fields
                    If String.Equals(field.Name, name, StringComparison.OrdinalIgnoreCase) Then Return field
                Next
                Throw New ArgumentException("Invalid parameter field name: " & name)
            End Get
        End Property

        Friend Sub Add(ByVal name As String)
            _fields.Add(New ParameterField(name))
        End Sub

        Friend ReadOnly Property All As List(Of ParameterField)
            Get
                Return _fields
            End Get
        End Property
    End Class

    Public Class ParameterField
        Public ReadOnly Property Name As String
        Public ReadOnly Property CurrentValues As New ParameterValues

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class ParameterValues
        Friend ReadOnly Values As New List(Of Object)

        Public Sub AddValue(ByVal value As Object)
            Values.Add(value)
        End Sub
    End Class

End Namespace

Namespace Global.CrystalDecisions.Windows.Forms

    ''' <summary>
    ''' Shows the report as text in a read-only box: its name, each parameter with its values, and
    ''' the data rows that pass the selection formula. It renders when shown, as callers set the
    ''' parameters after assigning ReportSource.
    ''' </summary>
    Public Class CrystalReportViewer
        Inherits Control

        Private ReadOnly _text As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill}
        Private _source As Object

        Public Sub New()
            Controls.Add(_text)
        End Sub

        Public Property ReportSource As Object
            Get
                Return _source
            End Get
            Set(ByVal value As Object)
                _source = value
                Render()
            End Set
        End Property

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            Render()
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then Render()
        End Sub

        ''' <summary>
        ''' Output is plain text lines, not the laid-out report pages the real viewer draws.
        ''' </summary>
        Private Sub Render()
            Dim report As CrystalReports.Engine.ReportDocument = TryCast(_source, CrystalReports.Engine.ReportDocument)
            If report Is Nothing Then
                _text.Text = ""
                Return
            End If
            Dim out As New StringBuilder
            out.AppendLine(report.GetType().Name)
            For Each field As CrystalReports.Engine.ParameterField In report.ParameterFields.All
                out.AppendLine(field.Name & ": " & String.Join(", ", field.CurrentValues.Values))
            Next
            If report.Data IsNot Nothing Then
                If report.RecordSelectionFormula <> "" Then out.AppendLine("Selection: " & report.RecordSelectionFormula)
                out.AppendLine(String.Join(" | ", report.Data.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
                For Each row As DataRow In report.SelectedRows()
                    out.AppendLine(String.Join(" | ", row.ItemArray))
                Next
            End If
            _text.Text = out.ToString()
        End Sub
    End Class

End Namespace
