''' <summary>
''' The audit's working data: the trigger rows, criteria Read codes and scripts fetched once per
''' run, the clinicians, and what the services produce (claims, the submission and the financial
''' summary).
''' </summary>
Partial Public Class RCData
    Inherits DataSet

    ''' <summary>
    ''' Seven tables are created. Readcodes and Submit use typed tables, so the Readcodes and Submit
    ''' properties can cast them.
    ''' </summary>
    Public Sub New()
        DataSetName = "RCData"
        ' Columns with a ":Type" suffix get that type, and all other columns are strings.
        AddTable(New DataTable("Triggers"), "PatientKey", "CHINumber", "Surname", "Forename", "DateOfBirth:DateTime", "SeenByClinicianCode", "RegDate:DateTime", _
                 "RegisteredClinicianCode", "Readcode", "EncounterKey", "StartDate:DateTime", "DateRecorded:DateTime", "Extension", "Sex", "DeductionDate:DateTime", "IsDeducted:Boolean")
        AddTable(New ReadcodesDataTable(), "Readcode", "StartDate:DateTime", "Value", "PatientKey", "EncounterKey")
        AddTable(New DataTable("Scripts"), "PatientKey", "DateIssued:DateTime", "BNFCode", "DrugName")
        ' The Claims column order is the order in which AddClaim passes its values, so the two
        ' must change together.
        AddTable(New DataTable("Claims"), "Surname", "Forename", "Service", "Date:DateTime", "CHINumber", "Amount1:Decimal", "Amount2:Decimal", "Amount3:Decimal", _
                 "TotalAmount:Decimal", "Encounter", "PatientKey")
        ' Unlike Claims, Submit has no Surname, Forename or PatientKey column.
        AddTable(New SubmitDataTable(), "Date:DateTime", "CHINumber", "Service", "Amount1:Decimal", "Amount2:Decimal", "Amount3:Decimal", "TotalAmount:Decimal", "Encounter")
        ' The Summary columns match the order in which AddToFinancial passes its values.
        AddTable(New DataTable("Summary"), "Service", "Passes:Int32", "Budget:Decimal", "Amount:Decimal")
        AddTable(New DataTable("Clinicians"), "ClinicianCode", "Name")
    End Sub

    ''' <summary>Columns are given as "Name" (text) or "Name:Type".</summary>
    Private Sub AddTable(ByVal table As DataTable, ByVal ParamArray columns() As String)
        For Each c As String In columns
            Dim parts() As String = c.Split(":"c)
            ' The part after the colon is prefixed with "System." and resolved by Type.GetType, so
            ' "Amount1:Decimal" gives System.Decimal. A name without a colon gives a String
            ' column.
            table.Columns.Add(parts(0), If(parts.Length = 1, GetType(String), Type.GetType("System." & parts(1))))
        Next
        Tables.Add(table)
    End Sub

    Public ReadOnly Property Readcodes() As ReadcodesDataTable
        Get
            ' This cast holds because the constructor added a ReadcodesDataTable under this name.
            Return CType(Tables("Readcodes"), ReadcodesDataTable)
        End Get
    End Property

    Public ReadOnly Property Submit() As SubmitDataTable
        Get
            Return CType(Tables("Submit"), SubmitDataTable)
        End Get
    End Property

    ''' <summary>
    ''' These overrides make the table create ReadcodesRow objects for new rows and for copies, so
    ''' its rows can be cast to ReadcodesRow.
    ''' </summary>
    Public Class ReadcodesDataTable
        Inherits TypedTableBase(Of ReadcodesRow)
        Public Sub New()
            TableName = "Readcodes"
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ReadcodesRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Type
            Return GetType(ReadcodesRow)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New ReadcodesDataTable()
        End Function
    End Class

    Public Class ReadcodesRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property Readcode() As String
            Get
                ' Readcode and PatientKey use CStr, which throws on a DBNull cell. Value and
                ' EncounterKey use ToString, which turns DBNull into an empty string.
                Return CStr(Me("Readcode"))
            End Get
            Set(ByVal value As String)
                Me("Readcode") = value
            End Set
        End Property
        Public Property StartDate() As Date
            Get
                ' CDate throws when StartDate is DBNull.
                Return CDate(Me("StartDate"))
            End Get
            Set(ByVal value As Date)
                Me("StartDate") = value
            End Set
        End Property
        Public Property Value() As String
            Get
                Return Me("Value").ToString
            End Get
            Set(ByVal value As String)
                Me("Value") = value
            End Set
        End Property
        Public Property PatientKey() As String
            Get
                Return CStr(Me("PatientKey"))
            End Get
            Set(ByVal value As String)
                Me("PatientKey") = value
            End Set
        End Property
        Public Property EncounterKey() As String
            Get
                Return Me("EncounterKey").ToString
            End Get
            Set(ByVal value As String)
                Me("EncounterKey") = value
            End Set
        End Property
    End Class

    Public Class SubmitDataTable
        Inherits TypedTableBase(Of SubmitRow)
        Public Sub New()
            TableName = "Submit"
        End Sub
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New SubmitRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Type
            Return GetType(SubmitRow)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New SubmitDataTable()
        End Function
    End Class

    ''' <summary>One claim of the submission. The Date column is _Date, as Date is a keyword.</summary>
    Public Class SubmitRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        ''' <summary>
        ''' Every getter casts its cell and throws on DBNull, so call the matching IsXNull first
        ''' when a cell may be empty.
        ''' </summary>
        Public ReadOnly Property _Date() As Date
            Get
                Return CDate(Me("Date"))
            End Get
        End Property
        Public ReadOnly Property CHINumber() As String
            Get
                Return CStr(Me("CHINumber"))
            End Get
        End Property
        Public ReadOnly Property Service() As String
            Get
                Return CStr(Me("Service"))
            End Get
        End Property
        Public ReadOnly Property Amount1() As Decimal
            Get
                Return CDec(Me("Amount1"))
            End Get
        End Property
        Public ReadOnly Property Amount2() As Decimal
            Get
                Return CDec(Me("Amount2"))
            End Get
        End Property
        Public ReadOnly Property Amount3() As Decimal
            Get
                Return CDec(Me("Amount3"))
            End Get
        End Property
        Public ReadOnly Property TotalAmount() As Decimal
            Get
                Return CDec(Me("TotalAmount"))
            End Get
        End Property
        Public ReadOnly Property Encounter() As String
            Get
                Return CStr(Me("Encounter"))
            End Get
        End Property
        Public Function Is_DateNull() As Boolean
            ' IsNull checks the named column of this row for DBNull.
            Return IsNull("Date")
        End Function
        Public Function IsCHINumberNull() As Boolean
            Return IsNull("CHINumber")
        End Function
        Public Function IsServiceNull() As Boolean
            Return IsNull("Service")
        End Function
        Public Function IsAmount1Null() As Boolean
            Return IsNull("Amount1")
        End Function
        Public Function IsAmount2Null() As Boolean
            Return IsNull("Amount2")
        End Function
        Public Function IsAmount3Null() As Boolean
            Return IsNull("Amount3")
        End Function
        Public Function IsTotalAmountNull() As Boolean
            Return IsNull("TotalAmount")
        End Function
        Public Function IsEncounterNull() As Boolean
            Return IsNull("Encounter")
        End Function
    End Class
End Class
