' Loads clinical audit data from a practice database over OLE DB into DataTables that the caller
' supplies: patients with matching read-code events, read-code events on their own, repeat
' prescription issues, and the latest data-pump log entry. The trigger, criteria and script
' loaders each build a SQL statement, place a caller-written condition inside it, read the rows
' with an OleDbDataReader, filter them against the shared audit dates and add converted rows to
' the table. AuditStart and AuditEnd must be set before these loaders run. queryErrorTables must
' also exist by then, because each loader adds a message to it and returns False when its main
' query fails. popScripts calls getBNF to supply a local section code for prescriptions that
' arrive without one. PopDPLog fills DPDate and DPVersion from the reports database named by
' ReportsDB.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Globalization

Partial Public Class SVToolMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Name of the database that holds DataPumpRunLog. PopDPLog puts it into the FROM clause as the
    ''' first part of a three-part name, so it must be set before that call and must hold a bare
    ''' database name.
    ''' </summary>
    Public Shared ReportsDB As String
    ''' <summary>
    ''' Trimmed clinical system text from the newest data-pump log row. Only PopDPLog writes it, and
    ''' it stays unchanged if the log has no rows or the query fails.
    ''' </summary>
    Public Shared DPVersion As String
    ''' <summary>
    ''' Date part of the newest log row's EventDate, set at the same time as DPVersion.
    ''' </summary>
    Public Shared DPDate As Date
    ''' <summary>
    ''' Lower bound of the audit period. Only PopCriteria reads it, only when All is False, and
    ''' there the bound is inclusive.
    ''' </summary>
    Public Shared AuditStart As Date
    ''' <summary>
    ''' Upper bound of the audit period. Event dates are truncated to midnight before comparison, so
    ''' an event on the AuditEnd day passes whatever time AuditEnd carries. popScripts derives its
    ''' 24-month window from it, and the fallback in PopTriggersNew stores it as the deduction date.
    ''' </summary>
    Public Shared AuditEnd As Date
    ''' <summary>
    ''' Failure messages, each prefixed with the data set that was loading. The loaders only add to
    ''' this list and nothing here clears it, so it must be created before any load.
    ''' </summary>
    Public Shared queryErrorTables As System.Collections.ObjectModel.Collection(Of String)

    ''****************************************************************************************************************
    ''Populate Patients table - meeting Criteria Read codes and Drugs Scripts
    Public Shared Function poptriggers(ByVal readcodes As String, ByVal fillTable As DataTable, ByVal connection As OleDbConnection, Optional ByVal All As Boolean = True) As Boolean
        ' poptriggers adds one row per read-code event that matches readcodes, joined to its
        ' non-private patient. It chooses among four query texts according to whether the RegDate
        ' column exists and the value of All. With All True it reads xv_patients and fixes
        ' IsDeducted at 0 and DeductionDate at NULL, so every column the loop reads exists in
        ' every variant. With All False it reads xv_patientsplusdeducted and uses the real
        ' deduction columns.
        Dim comm As OleDbCommand
        Dim comm_string As String
        Dim matched As Boolean = True
        Dim registrationDateExists As Integer
        Dim errorMessage As String = ""
        registrationDateExists = 0

        'Check if registration tabel column exists in DB
        comm_string = "SELECT ORDINAL_POSITION FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'xv_PatientsPlusDeducted' AND  COLUMN_NAME = 'RegDate'"
        comm = New OleDbCommand(comm_string, connection)
        comm.CommandTimeout = 60
        ' ExecuteScalar yields the column's ordinal position, or Nothing when the schema query
        ' finds no row. With Option Strict Off, Nothing becomes 0 on assignment, which selects the
        ' queries that return RegDate as NULL. This check is outside the Try, so a failure here
        ' reaches the caller instead of queryErrorTables.
        registrationDateExists = comm.ExecuteScalar()

        If registrationDateExists > 0 Then
            If All Then
                ' readcodes goes verbatim into the WHERE clause, so it must be a complete SQL
                ' condition over the r alias. The last condition guarantees that the ISNULL
                ' StartDate is never null, which the loop relies on when it converts it to Date.
                comm_string = "SELECT p.PatientKey, p.CHINumber, p.Surname, p.Forename, p.DateOfBirth, p.SeenByClinicianCode, p.RegDate, " & _
                                "p.RegisteredClinicianCode, r.PatientKey, r.EncounterKey, ISNULL (r.StartDate, r.DateRecorded) as StartDate, " & _
                                "r.DateRecorded, r.ReadCode, ISNULL(r.ReadCodeMeaningExtension, '') as Extension, p.sex, 0 AS IsDeducted, NULL AS DeductionDate " & _
                          "FROM xv_patients p " & _
                          "JOIN xv_readcodeevent r on p.patientkey = r.patientkey " & _
                          "WHERE p.isprivate = 0 " & _
                            "AND (" & readcodes & ") " & _
                            "AND (NOT r.StartDate IS NULL OR NOT r.daterecorded IS NULL)"
                ' Prefix for the queryErrorTables entry if this query fails, naming the data set
                ' being loaded.
                errorMessage = "Patients AND Read Codes"
            Else
                comm_string = "SELECT p.PatientKey, p.CHINumber, p.Surname, p.Forename, p.DateOfBirth, p.SeenByClinicianCode, p.RegDate, " & _
                                "p.RegisteredClinicianCode, r.PatientKey, r.EncounterKey, ISNULL (r.StartDate, r.DateRecorded) as StartDate, " & _
                                "r.DateRecorded, r.ReadCode, ISNULL(r.ReadCodeMeaningExtension, '') as Extension, p.sex, p.IsDeducted, p.DeductionDate " & _
                          "FROM xv_patientsplusdeducted p " & _
                          "JOIN xv_readcodeevent r on p.patientkey = r.patientkey " & _
                          "WHERE p.isprivate = 0 " & _
                            "AND (" & readcodes & ") " & _
                            "AND (NOT r.StartDate IS NULL OR NOT r.daterecorded IS NULL)"
                errorMessage = "Deducted Patients and Read Codes"
            End If
        Else
            If All Then
                ' Without the RegDate column the same columns come back, with RegDate as a NULL
                ' literal, so the loop's RegDate check covers both cases.
                comm_string = "SELECT p.PatientKey, p.CHINumber, p.Surname, p.Forename, p.DateOfBirth, p.SeenByClinicianCode, null as RegDate, " & _
                                "p.RegisteredClinicianCode, r.PatientKey, r.EncounterKey, ISNULL (r.StartDate, r.DateRecorded) as StartDate, " & _
                                "r.DateRecorded, r.ReadCode, ISNULL(r.ReadCodeMeaningExtension, '') as Extension, p.sex, 0 AS IsDeducted, NULL AS DeductionDate " & _
                          "FROM xv_patients p " & _
                          "JOIN xv_readcodeevent r on p.patientkey = r.patientkey " & _
                          "WHERE p.isprivate = 0 " & _
                            "AND (" & readcodes & ") " & _
                            "AND (NOT r.StartDate IS NULL OR NOT r.daterecorded IS NULL)"
                errorMessage = "Patients AND Read Codes"
            Else
                comm_string = "SELECT p.PatientKey, p.CHINumber, p.Surname, p.Forename, p.DateOfBirth, p.SeenByClinicianCode, null as RegDate, " & _
                                "p.RegisteredClinicianCode, r.PatientKey, r.EncounterKey, ISNULL (r.StartDate, r.DateRecorded) as StartDate, " & _
                                "r.DateRecorded, r.ReadCode, ISNULL(r.ReadCodeMeaningExtension, '') as Extension, p.sex, p.IsDeducted, p.DeductionDate " & _
                          "FROM xv_patientsplusdeducted p " & _
                          "JOIN xv_readcodeevent r on p.patientkey = r.patientkey " & _
                          "WHERE p.isprivate = 0 " & _
                            "AND (" & readcodes & ") " & _
                            "AND (NOT r.StartDate IS NULL OR NOT r.daterecorded IS NULL)"
                errorMessage = "Deducted Patients and Read Codes"
            End If
        End If

        ' The schema-check command is reused with new text, keeping its connection and its
        ' 60-second timeout.
        comm.CommandText = comm_string

        Dim reader As OleDbDataReader = Nothing
        Try
            reader = comm.ExecuteReader()
            While reader.Read
                ' StartDate is the event's StartDate, or DateRecorded when StartDate is null.
                ' Dropping the time makes the AuditEnd comparison and the stored value work on
                ' whole days.
                Dim comparisonDate As Date = CType(reader("StartDate"), Date)
                Dim startDate As Date = comparisonDate.Date

                ' Only the upper bound applies here: events of any age up to and including
                ' AuditEnd are kept, and AuditStart is not checked.
                If startDate <= AuditEnd Then
                    Try
                        ' Any error while filling one row, such as a column that fillTable lacks
                        ' or a value of the wrong type, is caught and discarded. That row is
                        ' dropped silently while the rest load, so fillTable must define every
                        ' column set below.
                        Dim row As DataRow = fillTable.NewRow
                        row("PatientKey") = reader("patientKey")
                        Dim chinumber As Decimal
                        ' A null CHI number, or the value 99999999, leaves CHINumber at the column
                        ' default. Any other value becomes ten digits with leading zeros, so
                        ' 123456789 is stored as 0123456789.
                        chinumber = 0
                        If Not IsDBNull(reader("CHINumber")) Then
                            chinumber = CType(reader("CHINumber"), Decimal)
                            If Not chinumber = 99999999 Then
                                row("CHINumber") = chinumber.ToString("0000000000")
                            End If
                        End If
                        ' Names are lower-cased first because ToTitleCase leaves all-capital words
                        ' as they are: SMITH becomes smith and then Smith.
                        row("Surname") = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(reader("Surname").ToString.ToLower)
                        row("Forename") = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(reader("Forename").ToString.ToLower)
                        row("DateOfBirth") = reader("DateOfBirth")
                        row("SeenByClinicianCode") = reader("SeenByClinicianCode")
                        ' RegDate is copied only when the query returned a value.
                        If Not IsDBNull(reader("RegDate")) Then row("RegDate") = reader("RegDate")
                        row("RegisteredClinicianCode") = reader("RegisteredClinicianCode")
                        row("Readcode") = reader("Readcode")
                        row("EncounterKey") = reader("EncounterKey")
                        row("StartDate") = startDate
                        row("DateRecorded") = reader("DateRecorded")
                        row("Extension") = reader("Extension")
                        row("Sex") = reader("Sex")
                        row("DeductionDate") = reader("DeductionDate")
                        row("IsDeducted") = reader("IsDeducted")
                        fillTable.Rows.Add(row)
                    Catch ex As Exception
                    End Try
                End If
            End While
            ' The reader is closed here on success and in the Catch on failure, which frees the
            ' connection for the next command.
            reader.Close()

        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            'Report error if it fails
            matched = False
            ' On failure the method adds one message and returns False instead of throwing. Rows
            ' added before the failure stay in fillTable.
            queryErrorTables.Add(errorMessage & ": " & ex.Message)
        End Try

        Return matched
    End Function

    ''' <summary>
    ''' PopTriggersNew loads the same event-and-patient rows as poptriggers with All False, always
    ''' from xv_patientsplusdeducted and without RegDate. If the first query throws, for example
    ''' when DeductionDate cannot be selected, it retries with a query that omits DeductionDate. In
    ''' that retry it records AuditEnd as the deduction date for deducted patients. It logs a
    ''' message and returns False only when the retry also fails.
    ''' </summary>
    Public Shared Function PopTriggersNew(ByVal readcodes As String, ByVal fillTable As DataTable, ByVal connection As OleDbConnection) As Boolean
        Dim matched As Boolean = True

        ' readcodes goes verbatim into the WHERE clause, as in poptriggers. The null checks keep
        ' the ISNULL StartDate from ever being null.
        Dim comm = New OleDbCommand("SELECT p.PatientKey, p.Surname, p.Forename, p.DateOfBirth, p.SeenByClinicianCode, p.RegisteredClinicianCode, " & _
                                    "p.CHINumber, r.PatientKey, r.EncounterKey, ISNULL (r.StartDate, r.DateRecorded) as StartDate, " & _
                                    "r.DateRecorded, r.ReadCode, ISNULL(r.ReadCodeMeaningExtension, '') as Extension, p.sex, p.IsDeducted, p.DeductionDate " & _
                                    "FROM xv_patientsplusdeducted p " & _
                                    "JOIN xv_readcodeevent r on p.patientkey = r.patientkey " & _
                                    "WHERE p.isprivate = 0 " & _
                                    "AND (" & readcodes & ") " & _
                                    "AND (NOT r.StartDate IS NULL OR NOT r.DateRecorded IS NULL)", connection)

        comm.CommandTimeout = 60

        Dim reader As OleDbDataReader = Nothing
        Try
            reader = comm.ExecuteReader()
            While reader.Read
                ' Date part of StartDate, compared inclusively with AuditEnd; there is no lower
                ' bound.
                Dim startDate As Date = CType(reader("StartDate"), Date).Date

                If startDate <= AuditEnd Then
                    ' A failure on one row writes its message to the console and drops that row,
                    ' and the loop continues.
                    Try
                        Dim row As DataRow = fillTable.NewRow
                        row("PatientKey") = reader("patientKey")
                        Dim chinumber As Decimal
                        chinumber = 0
                        If Not IsDBNull(reader("CHINumber")) Then
                            chinumber = CType(reader("CHINumber"), Decimal)
                            ' Same CHI rule as above: a null or 99999999 stays unset, and any
                            ' other value is padded to ten digits.
                            If Not chinumber = 99999999 Then
                                row("CHINumber") = chinumber.ToString("0000000000")
                            End If
                        End If
                        row("Surname") = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(reader("Surname").ToString.ToLower)
                        row("Forename") = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(reader("Forename").ToString.ToLower)
                        row("DateOfBirth") = reader("DateOfBirth")
                        row("SeenByClinicianCode") = reader("SeenByClinicianCode")
                        row("RegisteredClinicianCode") = reader("RegisteredClinicianCode")
                        row("Readcode") = reader("Readcode")
                        row("EncounterKey") = reader("EncounterKey")
                        row("StartDate") = startDate
                        row("DateRecorded") = reader("DateRecorded")
                        row("Extension") = reader("Extension")
                        row("Sex") = reader("Sex")
                        row("IsDeducted") = reader("IsDeducted")
                        ' DeductionDate is copied only when present, so patients without one keep
                        ' the column default.
                        If Not IsDBNull(reader("DeductionDate")) Then row("DeductionDate") = reader("DeductionDate")
                        fillTable.Rows.Add(row)
                    Catch ex As Exception
                        Console.WriteLine(ex.Message)
                    End Try
                End If
            End While
            reader.Close()
        Catch ex As Exception
            ' The reader must be closed before the same command runs again with the fallback text.
            If reader IsNot Nothing Then reader.Close()
            ' Fallback query, identical except that DeductionDate is not selected, so the row code
            ' below must not read that column.
            comm.CommandText = "SELECT p.PatientKey, p.CHINumber, p.Surname, p.Forename, p.DateOfBirth, p.SeenByClinicianCode, " & _
                               "p.RegisteredClinicianCode, r.PatientKey, r.EncounterKey, ISNULL (r.StartDate, r.DateRecorded) as StartDate, " & _
                               "r.DateRecorded, r.ReadCode, ISNULL(r.ReadCodeMeaningExtension, '') as Extension, p.sex, p.IsDeducted " & _
                               "FROM xv_patientsplusdeducted p " & _
                               "JOIN xv_readcodeevent r on p.patientkey = r.patientkey " & _
                               "WHERE p.isprivate = 0 " & _
                               "AND (" & readcodes & ") " & _
                               "AND (NOT r.StartDate IS NULL OR NOT r.DateRecorded IS NULL)"
            Try
                reader = comm.ExecuteReader()
                While reader.Read
                    Dim startDate As Date = CType(reader("StartDate"), Date).Date

                    If startDate <= AuditEnd Then
                        Try
                            Dim row As DataRow = fillTable.NewRow
                            row("PatientKey") = reader("patientKey")
                            Dim chinumber As Decimal = 0
                            If Not IsDBNull(reader("CHINumber")) Then
                                chinumber = CType(reader("CHINumber"), Decimal)
                                If Not chinumber = 99999999 Then
                                    row("CHINumber") = chinumber.ToString("0000000000")
                                End If
                            End If
                            row("Surname") = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(reader("Surname").ToString.ToLower)
                            row("Forename") = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(reader("Forename").ToString.ToLower)
                            row("DateOfBirth") = reader("DateOfBirth")
                            row("SeenByClinicianCode") = reader("SeenByClinicianCode")
                            row("RegisteredClinicianCode") = reader("RegisteredClinicianCode")
                            row("Readcode") = reader("Readcode")
                            row("EncounterKey") = reader("EncounterKey")
                            row("StartDate") = startDate
                            row("DateRecorded") = reader("DateRecorded")
                            row("Extension") = reader("Extension")
                            row("Sex") = reader("Sex")
                            ' IsDeducted is converted to Boolean before it is stored. A null value
                            ' makes the conversion throw, and the empty Catch then drops the row.
                            Dim isDeducted As Boolean = CType(reader("IsDeducted"), Boolean)
                            row("IsDeducted") = isDeducted
                            ' No deduction date is available in this result, so AuditEnd is stored
                            ' as the deduction date for deducted patients; other rows keep the
                            ' default.
                            If isDeducted Then
                                row("DeductionDate") = AuditEnd
                            End If
                            fillTable.Rows.Add(row)
                        Catch ex2 As Exception
                        End Try
                    End If
                End While
                reader.Close()
            Catch ex2 As Exception
                If reader IsNot Nothing Then reader.Close()
                matched = False
                ' A message is added only after both queries fail. An error in the first query
                ' alone is not recorded anywhere.
                queryErrorTables.Add("Deducted Patients and Read Codes: " & ex2.Message)
            End Try
        End Try

        Return matched
    End Function

    ''' <summary>
    ''' PopCriteria loads read-code events matching readcodes without any patient join, keeping the
    ''' code, the whole-day date, the trimmed value and both keys. Both branches build the same SQL,
    ''' and All changes only the date filter applied while reading. On failure it logs a Read Codes
    ''' message and returns False.
    ''' </summary>
    Public Shared Function PopCriteria(ByVal readcodes As String, ByVal fillTable As DataTable, ByVal connection As OleDbConnection, Optional ByVal All As Boolean = True) As Boolean
        Dim matched As Boolean = True
        Dim comm_string As String
        If All Then
            comm_string = "select readcode, ISNULL(StartDate, DateRecorded) as StartDate, ISNULL(ReadCodeMeaningExtension, '') as Value, Patientkey, EncounterKey " & _
                      "from xv_ReadCodeEvent " & _
                      "where (" & readcodes & ") " & _
                          "AND (NOT StartDate IS NULL OR NOT daterecorded IS NULL)"
        Else
            comm_string = "select readcode, ISNULL(StartDate, DateRecorded) as StartDate, ISNULL(ReadCodeMeaningExtension, '') as Value, Patientkey, EncounterKey " & _
              "from xv_ReadCodeEvent " & _
              "where (" & readcodes & ") " & _
                  "AND (NOT StartDate IS NULL OR NOT daterecorded IS NULL)"
        End If

        Dim comm As OleDbCommand = New OleDbCommand(comm_string, connection)
        comm.CommandTimeout = 60

        Dim reader As OleDbDataReader = Nothing
        Try
            reader = comm.ExecuteReader()
            While reader.Read
                Dim comparisonDate As Date = CType(reader("StartDate"), Date)
                Dim startDate As Date = comparisonDate.Date

                ' With All True an event passes if it falls on or before AuditEnd. With All False
                ' it must fall between AuditStart and AuditEnd inclusive, so an event one day
                ' before AuditStart is skipped and one dated on AuditStart is kept.
                If (All = True And startDate <= AuditEnd) Or (All = False And startDate >= AuditStart And startDate <= AuditEnd) Then
                    ' There is no per-row Try here, unlike the trigger loaders. One row that fails
                    ' to convert or store ends the whole read through the outer Catch, keeping the
                    ' rows already added.
                    Dim row As DataRow = fillTable.NewRow
                    row("Readcode") = reader("Readcode")
                    row("StartDate") = startDate
                    ' Value comes from ReadCodeMeaningExtension, is empty when that is null, and
                    ' is trimmed of surrounding spaces.
                    row("Value") = reader("Value").ToString().Trim
                    row("PatientKey") = reader("patientKey")
                    row("EncounterKey") = reader("EncounterKey")
                    fillTable.Rows.Add(row)
                End If
            End While
            reader.Close()

        Catch ex2 As Exception
            If reader IsNot Nothing Then reader.Close()
            queryErrorTables.Add("Read Codes: " & ex2.Message)
            matched = False
        End Try

        Return matched
    End Function

    ''' <summary>
    ''' popScripts loads prescription issues from the 24 months up to AuditEnd whose BNF code
    ''' matches scripts or is blank. It adds one row per issue with the patient key, issue date,
    ''' drug name and BNF code, and blank codes are replaced by getBNF's lookup from the drug name.
    ''' scripts goes verbatim into the WHERE clause and must be a complete SQL condition.
    ''' </summary>
    Public Shared Function popScripts(ByVal scripts As String, ByVal fillTable As DataTable, ByVal connection As OleDbConnection) As Boolean
        ' The window starts at AuditEnd moved back 24 months. AddMonths clamps the day to the
        ' length of the target month when that month is shorter.
        Dim lastYear As String = AuditEnd.AddMonths(-24).ToString("yyyy-MM-dd")
        Dim date_to As String = AuditEnd.ToString("yyyy-MM-dd")
        ' Both bounds are sent as text, the start at midnight and the end at 23:59:59.99, so
        ' issues at any time on either end day are included. The left join can yield rows with no
        ' drug and a null PatientKey, which the PatientKey filter removes. Blank or null BNF codes
        ' pass regardless of scripts and are classified by getBNF below.
        Dim command As OleDbCommand = New OleDbCommand("SELECT p.PatientKey, r.DateIssued, ISNULL(p.BNFCode, '') as BNFCode, p.DrugName " + _
                                                       "from xv_repeatdates r " + _
                                                       "left join xv_prescribeddrug p on r.prescriptionkey = p.prescriptionkey " + _
                                                       "where Patientkey IS NOT NULL " + _
                                                       "AND (" + scripts + " OR BNFCode like '' OR BNFCode IS NULL) " + _
                                                       "AND dateIssued >= '" + lastYear + " 00:00:00.00' " + _
                                                       "AND dateIssued <= '" + date_to + " 23:59:59.99'", connection)
        command.CommandTimeout = 60

        Dim reader As OleDbDataReader = Nothing
        Dim matched As Boolean = True
        Try
            reader = command.ExecuteReader()

            While reader.Read
                ' Rows missing the patient, drug name or issue date are skipped, which also stops
                ' getBNF from receiving a null name.
                If (Not IsDBNull(reader("PatientKey"))) And (Not IsDBNull(reader("DrugName"))) And (Not IsDBNull(reader("DateIssued"))) Then
                    Dim row As DataRow = fillTable.NewRow

                    row("Patientkey") = reader("PatientKey")
                    row("DateIssued") = reader("DateIssued")

                    Dim drugName As String = reader("DrugName")
                    ' ISNULL in the query makes BNFCode a string here, empty when no code is
                    ' recorded.
                    Dim bnf As String = reader("BNFCode")

                    ' An empty or single-space code triggers the local lookup. getBNF returns an
                    ' empty string for drugs it does not know, so those rows are still stored with
                    ' a blank code. Rows with a blank code are included even when the drug falls
                    ' outside scripts.
                    If bnf = "" Or bnf = " " Then
                        'read from local table
                        bnf = getBNF(drugName)
                    End If

                    row("DrugName") = drugName
                    row("BNFCode") = bnf

                    fillTable.Rows.Add(row)
                End If
            End While
        Catch ex As Exception
            matched = False
            queryErrorTables.Add("Repeat Dates and Prescibed Drugs: " & ex.Message)
        Finally
            ' Closing in Finally covers both success and failure, so this loader has no separate
            ' Close inside the Try.
            If Not reader Is Nothing Then
                reader.Close()
            End If
        End Try

        Return matched
    End Function

    'set DPversion & datapump date
    Public Shared Function PopDPLog(ByVal connection As OleDbConnection) As Boolean
        ' PopDPLog reads the data-pump run log from the database named by ReportsDB, newest LogID
        ' first. It copies the first row's event date and clinical system into DPDate and
        ' DPVersion. If the query fails it logs the bare exception message and returns False.
        Dim comm As OleDbCommand
        Dim comm_string As String
        Dim matched As Boolean = True

        comm_string = "SELECT DataPumpRunLog.LogID, DataPumpRunLog.EventDate, " & _
            "DataPumpRunLog.ClinicalSystem, DataPumpRunLog.Result " & _
            "FROM " + ReportsDB + ".dbo.DataPumpRunLog Order By LogID DESC"

        comm = New OleDbCommand(comm_string, connection)
        comm.CommandTimeout = 60
        Dim reader As OleDbDataReader = Nothing
        Try
            reader = comm.ExecuteReader()
            While reader.Read
                ' EventDate is truncated to its date part.
                DPDate = CType(reader("EventDate"), Date).Date
                DPVersion = reader("ClinicalSystem").ToString.Trim()
                ' Only the first row, the one with the highest LogID, is used. An empty log leaves
                ' DPDate and DPVersion as they were and still returns True.
                Exit While
            End While
            reader.Close()
        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            queryErrorTables.Add(ex.Message)
            matched = False
        End Try

        Return matched
    End Function

    ''' <summary>
    ''' getBNF maps a free-text drug name to a BNF-style section code using substring tests checked
    ''' in order, and the first test that matches decides. Each result is a code followed by "
    ''' practice drug". For example, "Methotrexate 2.5mg tablets" lower-cases to contain
    ''' "methotrexate" and returns "080103 practice drug".
    ''' </summary>
    Public Shared Function getBNF(ByVal drugname As String) As String
        ' Lower-casing makes every test below case-insensitive, because all the search terms are
        ' lower case. A null name would throw here; popScripts avoids that by skipping rows
        ' without a drug name.
        drugname = drugname.ToLower

        ' Tests run top to bottom and stop at the first match, so a name containing terms from two
        ' entries gets the earlier entry's code. Substring matching also hits any longer word that
        ' contains a term.
        If drugname.Contains("amisulpride") Or drugname.Contains("solian") Then
            '040201 - Antipsychotic Drugs
            Return "040201 practice drug"
        ElseIf drugname.Contains("aripiprazole") Or drugname.Contains("abilify") Then
            '040201 - Antipsychotic Drugs
            Return "040201 practice drug"
        ElseIf drugname.Contains("olanzapine") Or drugname.Contains("zyprexa") Then
            '040201 - Antipsychotic Drugs
            Return "040201 practice drug"
        ElseIf drugname.Contains("quetiapine") Or drugname.Contains("seroquel") Then
            '040201 - Antipsychotic Drugs
            Return "040201 practice drug"
        ElseIf drugname.Contains("risperidone") Or drugname.Contains("risperdal") Then
            '040201 - Antipsychotic Drugs
            Return "040201 practice drug"
        ElseIf drugname.Contains("azathioprine") Or drugname.Contains("imuran") Then
            '080201 - Drugs that suppress the immune system
            Return "080201 practice drug"
        ElseIf drugname.Contains("auranofin") Or drugname.Contains("ridaura") Then
            '100103 - Gold compounds
            Return "100103 practice drug"
        ElseIf drugname.Contains("cyclophosphamide") Or drugname.Contains("endoxana") Then
            '080101 - Cytotoxic Drugs
            Return "080101 practice drug"
        ElseIf drugname.Contains("leflunomide") Or drugname.Contains("arava") Then
            '100103 - Immunosuppresant drug
            Return "100103 practice drug"
        ElseIf drugname.Contains("methotrexate") Then
            '080103 - Methotrexate and Pemetrexed
            Return "080103 practice drug"
        ElseIf drugname.Contains("penicillamine") Or drugname.Contains("distamine") Then
            '100103 - Immunosuppresant drug
            Return "100103 practice drug"
        ElseIf drugname.Contains("aurothiomalate") Or drugname.Contains("myocrisin") Then
            '100103 - Immunosuppresant drug
            Return "100103 practice drug"
        ElseIf drugname.Contains("sulfasalazine") Or drugname.Contains("salazopyrin") Then
            '0105 - Drugs used in Bowel disorders
            Return "0105 practice drug"
        ElseIf drugname.Contains("balsalazide") Or drugname.Contains("colazide") Then
            '0105 - Drugs used in Bowel disorders
            Return "0105 practice drug"
        ElseIf drugname.Contains("ciclosporin") Or drugname.Contains("neoral") Or drugname.Contains("sandimmun") Or drugname.Contains("cyclosporin") Then
            '080202 - Immunosuppresants
            Return "080202 practice drug"
        ElseIf drugname.Contains("darbepoetin alfa") Or drugname.Contains("aranesp") Then
            '090103 - Effect on the blood
            Return "090103 practice drug"
        ElseIf drugname.Contains("hydroxychloroquine") Or drugname.Contains("plaquenil") Then
            '100103 - Immunosuppresant drug
            Return "100103 practice drug"
        ElseIf drugname.Contains("interferon beta") Or drugname.Contains("avonex") Or _
               drugname.Contains("rebif") Or drugname.Contains("betaferon") Then
            '080204 - Interferons
            Return "080204 practice drug"
        ElseIf drugname.Contains("mercaptopurine") Or drugname.Contains("puri-nethol") Then
            '080103 - Antimetabolites
            Return "080103 practice drug"
        ElseIf drugname.Contains("mesalazine") Or _
                drugname.Contains("asacol") Or drugname.Contains("ipocol") Or drugname.Contains("mesren") Or _
                drugname.Contains("pentasa") Or drugname.Contains("salofalk") Or drugname.Contains("mezavant") Then
            '0105 - Drugs used in Bowel disorders
            Return "0105 practice drug"
        ElseIf drugname.Contains("penicillamine") Or drugname.Contains("distamine") Then
            '100103 - Immunosuppresant drug
            Return "100103 practice drug"
        ElseIf drugname.Contains("denosumab") Or drugname.Contains("prolia") Or drugname.Contains("xgeva") Then
            '0602 - Drugs Affecting bone metabolism
            Return "060602 practice drug"
        ElseIf drugname.Contains("hydroxycarbamide") Or drugname.Contains("hydrea") Or drugname.Contains("siklos") Then
            '080101 - Cyctotoxic Drug
            Return "080105 practice drug"
        ElseIf drugname.Contains("tacrolimus") Or drugname.Contains("prograf") Or drugname.Contains("advagraf") Then
            '080202 - Immunosuppresants
            Return "080202 practice drug"
        ElseIf drugname.Contains("mycophenolate") Or drugname.Contains("cellcept") Or drugname.Contains("myfortic") Then
            '080201 - Immunosuppresants
            Return "080201 practice drug"
        ElseIf drugname.Contains("warfarin") Then
            '0208 - anticoagulation
            Return "0208 practice drug"
        ElseIf drugname.Contains("methadone") Then
            '0410 - Methdone(analgesics)
            Return "041003 practice drug"
        ElseIf drugname.Contains("buprenorphine") Or drugname.Contains("subutex") Or drugname.Contains("suboxone") Then
            '0410 - Methdone(analgesics)
            Return "041003 practice drug"
        ElseIf drugname.Contains("paliperidone") Or drugname.Contains("invega") Or drugname.Contains("xeplion") Then
            '040201 - Antipsychotic Drugs
            Return "040201 practice drug"
        ElseIf drugname.Contains("dapsone") Then
            '0501 - Leprosy Drugs
            Return "050110 practice drug"
        ElseIf drugname.Contains("acitretin") Or drugname.Contains("neotigason") Then
            '13.5 dermatological drugs
            Return "130502 practice drug"
        End If

        ' Reached when no term matches; popScripts then stores the empty code.
        Return ""
    End Function
End Class
