' Builds the BBV audit extract from the clinical database over OleDb. Patients with a trigger code
' go into one DataTable and their matching coded entries into another. The patients are then
' copied into the BBV output table, and each row gets an age plus the latest code, date and value
' per test group before the table is written as XML. RunBBVaudit drives this order and must set
' the module's audit window first, because PopCriteria and FillPatients compare entry dates
' against AuditStartl and AuditEndl. The Get* helpers all sort the loaded entries newest first and
' take from the top.
Imports System.Data.OleDb ' OleDB Data Provider
Imports JaltaDor ' Our Support Library

Module lo_bbv_activity
  ''' <summary>
  ''' RunBBVaudit replaces this list on each run, so groups from an earlier run do not accumulate.
  ''' The readcodes parameters of PopPatients and PopCriteria hide this field inside those
  ''' functions.
  ''' </summary>
  Private readcodes As New JaltaDor.readCodeList
  Private carevalues As New JaltaDor.CareValueList

  ''' <summary>
  ''' Defaults only: RunBBVaudit overwrites both bounds from SVToolMain before any query runs.
  ''' </summary>
  Public AuditStartl As DateTime = New DateTime(2008, 1, 1)
  Public AuditEndl As DateTime = New DateTime(2016, 1, 1)

  ''' <summary>
  ''' Runs one query for distinct non-private patients having at least one entry that matches the
  ''' readcodes predicate and has a start or recorded date. It appends one row per patient to
  ''' fillTable. readcodes is spliced into the SQL unchanged, so it must be a condition on the alias
  ''' r. Returns False only when the query fails; a row that fails to copy is skipped and the loop
  ''' goes on.
  ''' </summary>
  Public Function PopPatients(ByVal readcodes As String, ByVal fillTable As DataTable, _
ByVal connection As OleDbConnection, Optional ByVal All As Boolean = True) As Boolean
    '========================================================================================
    ' Purpose: This function fills a DataTable with patients from the Database.
    '========================================================================================

    Dim Command As OleDbCommand


    Dim sqlstring As String
    Dim ok As Boolean = True
    Dim reader As OleDbDataReader = Nothing
    Dim newrow As DataRow

    Dim colCheckCommand As OleDbCommand
    Dim colCheckOk As Integer


    ' col_length gives NULL when the column is absent, so this yields 0 or 1 and decides whether
    ' the postcode can be selected.
    colCheckCommand = New OleDbCommand("If col_length('xv_patients','postcode') is null select 0 as Present ELSE select 1 as Present", connection)
    colCheckCommand.CommandTimeout = 60
    colCheckOk = colCheckCommand.ExecuteScalar()

    sqlstring = "SELECT distinct p.PatientKey, " & _
"p.CHINumber, " & _
"p.Surname, " & _
"p.Forename, " & _
"p.DateOfBirth, " & _
"p.PostCode, " & _
"p.RegisteredClinicianCode,  " & _
"p.sex, " & _
"p.IsDeducted, " & _
"p.DeductionDate " & _
"FROM xv_patientsplusdeducted p " & _
"WHERE p.isprivate = 0 AND p.PatientKey in ( select distinct PatientKey from xv_readcodeevent r where " & readcodes & " AND (NOT r.StartDate IS NULL OR NOT r.daterecorded IS NULL))"

    If colCheckOk <> 1 Then
      ' Swaps the column for a NULL literal with the same alias, so the reader still finds a
      ' PostCode column and every patient gets "" below.
      sqlstring = sqlstring.Replace("p.PostCode", "NULL as PostCode")
    End If

    Command = New OleDbCommand(sqlstring, connection)
    Command.CommandTimeout = 60    'give it a minute
    Try
      reader = Command.ExecuteReader

      While reader.Read
        ' A failure on one row drops only that patient; the reader keeps going.
        Try
          newrow = fillTable.NewRow()

          newrow.Item("PatientKey") = reader.Item("patientKey")
          Dim CHINumber As Decimal = 0
          If Not IsDBNull(reader.Item("CHINumber")) Then
            CHINumber = reader.Item("CHINumber")
            ' The format pads to ten digits, e.g. 123456789 becomes "0123456789". The one value
            ' tested here leaves the column unset.
            If CHINumber <> 99999999 Then newrow.Item("CHINumber") = CHINumber.ToString("0000000000")
          End If
          ' Lower-casing first makes ToTitleCase act on all-capital names, e.g. "SMITH" becomes
          ' "Smith".
          newrow.Item("Surname") = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(reader.Item("Surname").ToString.ToLower)
          newrow.Item("Forename") = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(reader.Item("Forename").ToString.ToLower)
          newrow.Item("DateOfBirth") = reader.Item("DateOfBirth")
          If Not IsDBNull(reader.Item("PostCode")) Then
            ' The postcode is passed through SimpleCrypt and stored in SeenByClinicianCode.
            ' FillPatients copies that column and passes it to getClinician.
            newrow.Item("SeenByClinicianCode") = JaltaDor.SVToolMain.SimpleCrypt(CStr(reader.Item("PostCode")))
          Else
            newrow.Item("SeenByClinicianCode") = ""
          End If
          newrow.Item("RegisteredClinicianCode") = reader.Item("RegisteredClinicianCode")
          newrow.Item("Sex") = reader.Item("Sex")
          newrow.Item("DeductionDate") = reader.Item("DeductionDate")
          newrow.Item("IsDeducted") = reader.Item("IsDeducted")
          fillTable.Rows.Add(newrow)
        Catch ex As Exception
        End Try
      End While
      reader.Close()
    Catch ex As Exception
      ' Only the reader is closed here; the connection stays open for the caller.
      If reader IsNot Nothing Then reader.Close()
      ok = False
    End Try

    Return ok

  End Function

  ''' <summary>
  ''' Reads entries matching readcodes, only for patients who also have a '9k5..' entry. The date is
  ''' StartDate, or DateRecorded when StartDate is null, and Value falls back to '' so it is never
  ''' null. The audit window is applied in the loop rather than in SQL.
  ''' </summary>
  Public Function PopCriteria(ByVal readcodes As String, ByVal fillTable As DataTable, ByVal connection As OleDbConnection, Optional ByVal All As Boolean = True) As Boolean
    '====================================================================================================
    ' function to popualte the datatable -- we then 'copy' the datatable to a new one that can be
    ' exported with or without
    '====================================================================================================
    Dim sqlstring As String
    Dim Command As OleDbCommand
    Dim ok As Boolean = True
    Dim reader As OleDbDataReader = Nothing
    Dim newrow As DataRow
    Dim startdate As Date

    If All Then
      sqlstring = "select readcode, ISNULL(StartDate, DateRecorded) as StartDate, ISNULL(ReadCodeMeaningExtension, '') as Value, Patientkey, EncounterKey from xv_ReadCodeEvent " _
& "where (" & readcodes & ") AND (NOT StartDate IS NULL OR NOT daterecorded IS NULL) AND Patientkey " _
& "in (select distinct Patientkey from xv_ReadCodeEvent where ReadCode LIKE '9k5..' )"
    Else
      sqlstring = "select readcode, ISNULL(StartDate, DateRecorded) as StartDate, ISNULL(ReadCodeMeaningExtension, '') as Value, Patientkey, EncounterKey from xv_ReadCodeEvent " _
& "where (" & readcodes & ") AND (NOT StartDate IS NULL OR NOT daterecorded IS NULL) AND Patientkey " _
& "in (select distinct Patientkey from xv_ReadCodeEvent where ReadCode LIKE '9k5..' )"
    End If

    Command = New OleDbCommand(sqlstring, connection)
    Command.CommandTimeout = 60    'give it a minute

    Try
      reader = Command.ExecuteReader
      While reader.Read
        ' The WHERE clause ensures one of the two dates exists, so the ISNULL result is never null
        ' and casts directly.
        startdate = reader.Item("StartDate")
        Dim readingdate = startdate.Date
        ' And binds tighter than Or. With All, anything on or before AuditEndl is kept, so history
        ' before the window counts. Otherwise both bounds apply inclusively, e.g. an entry one day
        ' before AuditStartl is kept only when All is True. The time part was dropped, so an
        ' afternoon entry on the end day still passes.
        If All And readingdate <= AuditEndl Or Not All And readingdate >= AuditStartl And readingdate <= AuditEndl Then

          newrow = fillTable.NewRow

          newrow.Item("Readcode") = reader.Item("Readcode")
          newrow.Item("StartDate") = readingdate
          newrow.Item("Value") = reader.Item("Value").ToString.Trim  'Chop trailing spaces
          newrow.Item("PatientKey") = reader.Item("patientKey")
          newrow.Item("EncounterKey") = reader.Item("EncounterKey")
          fillTable.Rows.Add(newrow)

        End If
      End While
      reader.Close()

    Catch ex As Exception
      If reader IsNot Nothing Then reader.Close()
      ' A False result makes RunBBVaudit give up and return "".
      ok = False
    End Try

    Return ok

  End Function

  ''' <summary>
  ''' Clears DestinationTable, then copies each Triggers row matching filter; an empty filter
  ''' selects every row. With incidentBased, each row keeps its own code and dates and must fall
  ''' inside the audit window. Without it, the code fields are blanked and the dates set to now.
  ''' Problems go into ErrorTree as nodes, and are silently dropped when it is Nothing.
  ''' </summary>
  Public Sub FillPatients(ByVal DestinationTable As DataTable, ByVal filter As String, ByVal RCDataSet As DataSet, ByVal incidentBased As Boolean, ByVal ErrorTree As TreeNode, Optional ByVal optionalSort As String = "")

    'should be called with a format like: "Readcode LIKE '=====.' or Readcode =='.....'"
    'BY DEFAULT, this function returns a list of patients with triggers recorded in the time period. We've built in
    'the functionality to return triggers recorded at any time (blood born viruses; per constant vigilance..)
    Dim rownow As Date
    Dim rows() As DataRow
    Dim interval As Decimal
    Dim progress As Decimal = 0
    DestinationTable.Clear()
    ' With no sort given, the Triggers rows that match filter are used in their own order.
    If optionalSort = "" Then
      rows = RCDataSet.Tables("Triggers").Select(filter)
    Else
      rows = RCDataSet.Tables("Triggers").Select(filter, optionalSort)
    End If
    If rows.Length > 0 Then
      interval = 100 / rows.Length
      progress = 0
      For i = 0 To rows.GetUpperBound(0)
        If incidentBased Then
          rownow = rows(i).Item("StartDate")
          ' Rows dated before the window start are skipped with no report.
          If rownow >= AuditStartl Then
            Dim newRow As DataRow = DestinationTable.NewRow

            newRow.Item("PatientKey") = rows(i).Item("PatientKey")
            newRow.Item("CHINumber") = rows(i).Item("CHINumber")
            newRow.Item("Surname") = rows(i).Item("Surname")
            newRow.Item("Forename") = rows(i).Item("Forename")
            newRow.Item("DateOfBirth") = rows(i).Item("DateOfBirth")
            newRow.Item("SeenByClinicianCode") = rows(i).Item("SeenByClinicianCode") 'carried from patients table
            ' A failed lookup, including a DBNull code that CStr cannot convert, just leaves
            ' SeenByName unset.
            Try
              newRow.Item("SeenByName") = JaltaDor.SVToolMain.getClinician(RCDataSet, CStr(rows(i).Item("SeenByClinicianCode"))) ' Set by .net
            Catch ex As Exception
            End Try
            newRow.Item("Readcode") = rows(i).Item("Readcode")
            newRow.Item("EncounterKey") = rows(i).Item("EncounterKey")
            newRow.Item("StartDate") = rows(i).Item("StartDate")
            newRow.Item("DateRecorded") = rows(i).Item("DateRecorded")
            newRow.Item("Extension") = rows(i).Item("Extension")  'Optional (score, value, etc)
            newRow.Item("Sex") = rows(i).Item("Sex")
            newRow.Item("RegisteredClinicianCode") = rows(i).Item("RegisteredClinicianCode")

            ' If IsDeducted fails to copy, DeductionDate is not attempted, but the row is still
            ' added.
            Try
              newRow.Item("IsDeducted") = rows(i).Item("IsDeducted") ' Set by .net
              newRow.Item("DeductionDate") = rows(i).Item("DeductionDate") ' Set by .net
            Catch ex As Exception
            End Try

            ' Rows dated after AuditEndl are never added; they are only reported.
            If rownow <= AuditEndl Then
              Try
                ' Any exception from Add, such as a key constraint on the destination table, is
                ' reported as a duplicate entry.
                DestinationTable.Rows.Add(newRow)
              Catch ex As Exception
                If Not ErrorTree Is Nothing Then
                  Dim PatientNode As New TreeNode
                  PatientNode.Text = "Duplicate Entry for Patient: " & newRow.Item("Surname") & ", " & newRow.Item("Forename") & ", DOB: " & _
                  Format(newRow.Item("DateOfBirth"), "dd/MM/yyyy")
                  PatientNode.Nodes.Add(Format(newRow.Item("StartDate"), "dd/MM/yyyy") & " ; Readcode: " & newRow.Item("Readcode"))
                  PatientNode.Expand()
                  ErrorTree.Nodes.Add(PatientNode)
                End If

              End Try
            Else
              If Not ErrorTree Is Nothing Then
                Dim PatientNode As New TreeNode
                PatientNode.Text = "ReadCode dated after audit end: " & newRow.Item("Surname") & ", " & newRow.Item("Forename") & ", DOB: " & _
                Format(newRow.Item("DateOfBirth"), "dd/MM/yyyy")
                PatientNode.Nodes.Add("Start Date: " & Format(newRow.Item("StartDate"), "dd/MM/yyyy"))
                PatientNode.Nodes.Add("Date Recorded: " & Format(newRow.Item("DateRecorded"), "dd/MM/yyyy"))
                PatientNode.Nodes.Add("Readcode: " & newRow.Item("Readcode"))
                PatientNode.Expand()
                ErrorTree.Nodes.Add(PatientNode)
              End If
            End If
          End If
        Else
          Dim newRow As DataRow = DestinationTable.NewRow

          newRow.Item("PatientKey") = rows(i).Item("PatientKey")
          newRow.Item("CHINumber") = rows(i).Item("CHINumber")
          newRow.Item("Surname") = rows(i).Item("Surname")
          newRow.Item("Forename") = rows(i).Item("Forename")
          newRow.Item("DateOfBirth") = rows(i).Item("DateOfBirth")
          newRow.Item("SeenByClinicianCode") = rows(i).Item("SeenByClinicianCode") 'carried from patients table
          newRow.Item("Readcode") = ""
          newRow.Item("EncounterKey") = ""
          ' Non-incident rows carry the current time in both date columns, since no single trigger
          ' entry is chosen.
          newRow.Item("StartDate") = Now
          newRow.Item("DateRecorded") = Now
          newRow.Item("Extension") = ""  'Optional (score, value, etc)
          newRow.Item("Sex") = rows(i).Item("Sex")
          newRow.Item("RegisteredClinicianCode") = rows(i).Item("RegisteredClinicianCode")

          Try
            newRow.Item("SeenByName") = JaltaDor.SVToolMain.getClinician(RCDataSet, CStr(rows(i).Item("SeenByClinicianCode"))) 'Set by .net
          Catch ex As Exception
          End Try

          Try
            newRow.Item("IsDeducted") = rows(i).Item("IsDeducted") ' Set by .net
            newRow.Item("DeductionDate") = rows(i).Item("DeductionDate") ' Set by .net
          Catch ex As Exception
          End Try

          ' rownow is assigned only in the incident branch. Here it keeps the Date default, the
          ' earliest date, so this test passes and every row reaches Add.
          If rownow <= AuditEndl Then
            Try
              DestinationTable.Rows.Add(newRow)
            Catch ex As Exception
              If Not ErrorTree Is Nothing Then
                ErrorTree.Nodes.Add("Duplicate Entry for Patient: " & newRow.Item("Surname") & ", " & newRow.Item("Forename") & ", DOB: " & _
                Format(newRow.Item("DateOfBirth"), "dd/MM/yyyy") & "; Readcode: " & newRow.Item("Readcode") & "(" & Format(newRow.Item("StartDate"), "dd/MM/yyyy") & ")")
              End If
            End Try
          Else
            If Not ErrorTree Is Nothing Then
              Dim PatientNode As New TreeNode
              PatientNode.Text = "ReadCode dated after date recorded: " & newRow.Item("Surname") & ", " & newRow.Item("Forename") & ", DOB: " & _
              Format(newRow.Item("DateOfBirth"), "dd/MM/yyyy")
              PatientNode.ToolTipText = "Date: " & Format(newRow.Item("StartDate"), "dd/MM/yyyy") & vbCrLf & _
              "Date Recorded: " & Format(newRow.Item("DateRecorded"), "dd/MM/yyyy") & vbCrLf & _
              "Readcode: " & newRow.Item("Readcode")
              ErrorTree.Nodes.Add(PatientNode)
            End If
          End If
        End If
        progress = progress + interval
      Next
    End If

  End Sub

  ''' <summary>
  ''' Picks the entry with the latest StartDate among rows matching filter, or "" when none match.
  ''' RunBBVaudit uses "" to skip the date lookup.
  ''' </summary>
  Private Function GetLastReadCode(ByVal RCTable As DataTable, ByVal filter As String) As String

    Dim RCRows() As JaltaDor.RCData.ReadcodesRow

    RCRows = RCTable.Select(filter, "StartDate DESC")

    If RCRows.Length > 0 Then
      Return RCRows(0).Readcode
    End If
    Return ""
  End Function

  ''' <summary>
  ''' Walks entries newest to oldest and returns the first that yields a non-negative number. E.g.
  ''' if the newest Value is "neg" and the next is "350", the result is 350. Returns -1 when none
  ''' do.
  ''' </summary>
  Private Function GetLastDecimalValue(ByVal rctable As DataTable, ByVal filter As String) As Decimal
    'Gets the first decimal value from the extension of the most recent record
    Dim value As Decimal
    Dim rcRows() As JaltaDor.RCData.ReadcodesRow = rctable.Select(filter, "StartDate DESC")

    For Each Row In rcRows
      value = GetDecimalValue(Row.Value)
      If value >= 0 Then Return value
    Next

    'return -1 if no values found
    Return -1
  End Function

  ''' <summary>
  ''' Nothing for a Date is the earliest Date value. RunBBVaudit calls this only after a code was
  ''' found, so that result is not stored.
  ''' </summary>
  Private Function GetLastDate(ByVal RCTable As DataTable, ByVal filter As String) As Date

    Dim RCRows() As JaltaDor.RCData.ReadcodesRow

    RCRows = RCTable.Select(filter, "StartDate DESC")

    If RCRows.Length > 0 Then
      Return RCRows(0).StartDate
    End If

    Return Nothing
  End Function

  ''' <summary>
  ''' If the whole text is numeric, it is converted directly. Otherwise the first run of digits and
  ''' dots is collected, e.g. "&lt;12.5 units" gives "12.5" and 12.5. A run such as "1.2.3" is not
  ''' numeric and gives -1, as does text with no digits. "-3" passes the first test and returns -3,
  ''' which callers treat as no value. Any exception also returns -1.
  ''' </summary>
  Friend Function GetDecimalValue(ByVal Extension As String) As Decimal
    'Returns the first Decimal value from a variable number of words

    Try
      Dim number As Decimal = -1
      Dim builder As String
      Dim started As Boolean

      'Look for number or Decimal Point foolowed by a number
      If IsNumeric(Extension) Then
        number = CType(Extension, Decimal)
      Else
        builder = ""                  'String to hold value
        started = False               'Is building started
        For Each ch In Extension
          If IsNumeric(ch) Or ch = "."c Then
            builder = builder & ch
            started = True
          Else : If started Then Exit For
          End If
        Next

        If IsNumeric(builder) Then number = CType(builder, Decimal)
      End If
      Return number
    Catch ex As Exception
      Return -1
    End Try
  End Function

  ''' <summary>
  ''' Adds one row per matching entry whose Value yields a non-negative number, newest first. It
  ''' stores the original Value text, not the parsed number, and only the date part of StartDate.
  ''' Rows that fail to add are skipped.
  ''' </summary>
  Public Sub FillValuesTable(ByVal RCTable As DataTable, ByVal DestTable As DataTable, ByVal filter As String)

    Dim RCRows() As JaltaDor.RCData.ReadcodesRow = RCTable.Select(filter, "StartDate DESC")
    Dim value As Decimal

    For Each Row In RCRows
      value = GetDecimalValue(Row.Value)
      If value >= 0 Then

        Try
          Dim newRow As DataRow = DestTable.NewRow

          newRow.Item("PatientKey") = Row.PatientKey
          newRow.Item("EventDate") = Row.StartDate.Date
          newRow.Item("Value") = Row.Value
          DestTable.Rows.Add(newRow)
        Catch ex As Exception
        End Try
      End If
    Next
  End Sub

  ''' <summary>
  ''' The #1/1/1700# default means "as of now". DateDiff by month counts calendar month boundaries
  ''' and ignores the day. Floor of months/12 is therefore one too high only when the as-of month
  ''' equals the birth month and the birthday is not yet reached, and that case subtracts one. E.g.
  ''' born on the 20th, as of the 10th of the same month 26 years later: 312 months, 26, minus one
  ''' gives 25.
  ''' </summary>
  Friend Function GetAge(ByVal Birthdate As Date, Optional ByVal AsOf As Date = #1/1/1700#) As String
    ' ===================================================================================
    ' Purpose: Returns age correct to the nearest year given two dates.
    ' ===================================================================================
    Dim ageToTheNearestYear As Integer
    Dim birthMonth As Integer
    Dim asOfMonth As Integer
    Dim birthDay As Long
    Dim asOfDay As Long
    Dim monthRemainder As Integer
    Dim accurateAge As System.Decimal

    If AsOf = #1/1/1700# Then
      AsOf = Date.Now
    End If

    birthDay = DatePart(DateInterval.Day, Birthdate)
    asOfDay = DatePart(DateInterval.Day, AsOf)

    birthMonth = DatePart(DateInterval.Month, Birthdate)
    asOfMonth = DatePart(DateInterval.Month, AsOf)

    monthRemainder = DateDiff(DateInterval.Month, Birthdate, AsOf)

    ' Integer / Integer is floating division here, so the fraction survives until Math.Floor.
    accurateAge = monthRemainder / 12

    ageToTheNearestYear = Math.Floor(accurateAge)

    If birthMonth = asOfMonth Then
      If asOfDay < birthDay Then
        ageToTheNearestYear = ageToTheNearestYear - 1
      End If
    End If

    Return CStr(ageToTheNearestYear)
  End Function

  Private Delegate Sub SetStatusCallBack(ByVal status As String)

  ''' <summary>
  ''' Writes the blood-borne virus file of the audit: every patient on the drug misuse register
  ''' (BBV) with the age at the audit end and the latest hepatitis B, hepatitis C and HIV entries
  ''' up to it, as "PracticeCode_BBV_MMMyy.xml" in the submission folder. Returns its path, or ""
  ''' when it could not be written.
  ''' </summary>
  Public Function RunBBVaudit() As String
    ' Copied before any query, because PopCriteria and FillPatients read these module fields.
    AuditStartl = SVToolMain.AuditStart
    AuditEndl = SVToolMain.AuditEnd
    readcodes = New JaltaDor.readCodeList
    readcodes.Add("Trigger", "9k5..")
    readcodes.Add("HepB", "65F1.", "65F2.", "65F3.", "65F5.", "43hN.")
    readcodes.Add("HepC", "43X2.", "43X3.", "4J3R.", "4J3S.", "43jC.")
    readcodes.Add("HIV", "43C3.", "43C4.")

    Dim connection As New OleDbConnection(SVToolMain.ConnectionString)
    Try
      connection.Open()
      Dim rcdata As New JaltaDor.RCData
      ' Any failed step returns "", and Finally still closes the connection.
      If Not PopPatients(readcodes.GetTriggerWhere("r.ReadCode"), rcdata.Tables("Triggers"), connection) Then Return ""
      ' The three group predicates are joined by OR, so one query loads every test entry for the
      ' trigger patients.
      If Not PopCriteria(readcodes.GetWhere("HepB") & " OR " & readcodes.GetWhere("HepC") & " OR " & readcodes.GetWhere("HIV"), rcdata.Readcodes, connection) Then Return ""

      ' The empty filter takes every trigger patient, and non-incident mode gives one row each.
      ' Passing Nothing as ErrorTree means rejected rows go unreported.
      FillPatients(MidelixMain.BBV, "", rcdata, False, Nothing)
      For Each row As DataRow In MidelixMain.BBV.Rows
        ' Single quotes are doubled so a key containing ' stays one literal. The prefix is then
        ' ANDed with each group's predicate.
        Dim patient As String = "PatientKey = '" & CStr(row("PatientKey")).Replace("'", "''") & "' AND "
        row("Age") = GetAge(CDate(row("DateOfBirth")), AuditEndl)
        row("HepB_Code") = GetLastReadCode(rcdata.Readcodes, patient & readcodes.GetWhere("HepB"))
        ' The date is looked up only when a code exists; otherwise HepB_Date is left as it was.
        If row("HepB_Code") <> "" Then row("HepB_Date") = GetLastDate(rcdata.Readcodes, patient & readcodes.GetWhere("HepB"))
        row("HepC_Code") = GetLastReadCode(rcdata.Readcodes, patient & readcodes.GetWhere("HepC"))
        If row("HepC_Code") <> "" Then row("HepC_Date") = GetLastDate(rcdata.Readcodes, patient & readcodes.GetWhere("HepC"))
        ' Only the hepatitis C group gets a numeric value column; -1 means no entry held a usable
        ' number.
        Dim value As Decimal = GetLastDecimalValue(rcdata.Readcodes, patient & readcodes.GetWhere("HepC"))
        If value >= 0 Then row("HepC_Value") = value
        row("HIV_Code") = GetLastReadCode(rcdata.Readcodes, patient & readcodes.GetWhere("HIV"))
        If row("HIV_Code") <> "" Then row("HIV_Date") = GetLastDate(rcdata.Readcodes, patient & readcodes.GetWhere("HIV"))
      Next

      Dim file As String = lo_DrugMisuse.SubmissionFileName("BBV")
      MidelixMain.BBV.WriteXml(file)
      Return file
    Catch ex As Exception
      Return ""
    Finally
      ' Runs on every return path, including the early "" returns inside the Try.
      connection.Close()
    End Try
  End Function

End Module
