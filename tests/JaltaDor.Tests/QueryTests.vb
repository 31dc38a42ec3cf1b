Imports System.Collections.ObjectModel

''' <summary>SVToolMain's queries on stubs/practice.sql (see its Alcohol BI section for the patients).</summary>
Public Class QueryTests
    ''' <summary>
    ''' The filter names its column r.ReadCode, while the PopCriteria test below passes a bare
    ''' ReadCode.
    ''' </summary>
    Private Const AlcoholCodes As String = "r.ReadCode LIKE '9k1%' OR r.ReadCode IN ('38D4.', '388u.', '9O...')"

    ''' <summary>
    ''' Opens practice.sql (optionally a copy with one column renamed away) through JaltaDor's own
    ''' OleDbConnection, found by reflection: here the name also means System.Data's.
    ''' </summary>
    Private Shared Function Db(Optional ByVal dropColumn As String = Nothing) As Object
        ' Walks up from the test binaries' folder until one of its ancestors holds
        ' stubs/practice.sql. Past the root, dir becomes Nothing and the next check throws.
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(dir.FullName, "stubs", "practice.sql"))
            dir = dir.Parent
        End While
        Dim sqlFile As String = Path.Combine(dir.FullName, "stubs", "practice.sql")
        If dropColumn IsNot Nothing Then
            ' Replace changes every occurrence in the script text, so e.g. "RegDate" becomes
            ' "RegDateGone" everywhere it appears. The copy for a given column is overwritten on
            ' each call.
            Dim copy As String = Path.Combine(Path.GetTempPath(), "practice-no-" & dropColumn & ".sql")
            File.WriteAllText(copy, File.ReadAllText(sqlFile).Replace(dropColumn, dropColumn & "Gone"))
            sqlFile = copy
        End If
        ' conn is declared as Object, so Open is resolved at run time through late binding.
        Dim conn As Object = Activator.CreateInstance(GetType(SVToolMain).Assembly.GetType("System.Data.OleDb.OleDbConnection"), "Data Source=" & sqlFile)
        conn.Open()
        Return conn
    End Function

    ''' <summary>
    ''' Sets SVToolMain's audit window and reports database before building RCData. It also resets
    ''' queryErrorTables, so each test counts only the errors from its own queries.
    ''' </summary>
    Private Shared Function Table(ByVal name As String, ByVal startDate As Date, ByVal endDate As Date) As DataTable
        SVToolMain.AuditStart = startDate
        SVToolMain.AuditEnd = endDate
        SVToolMain.ReportsDB = "Reporting"
        SVToolMain.queryErrorTables = New Collection(Of String)
        Return New RCData().Tables(name)
    End Function

    Private Shared Function Keys(ByVal t As DataTable) As String
        ' Only keys starting with ALC count, so other patients in the script do not affect the
        ' result. Keys are deduplicated and sorted, e.g. ALC01's three rows give one ALC01.
        Return String.Join(",", t.Select("PatientKey LIKE 'ALC%'").Select(Function(r) CStr(r("PatientKey"))).Distinct().OrderBy(Function(k) k))
    End Function

    Private Shared Function Row(ByVal t As DataTable, ByVal key As String) As DataRow
        ' Returns the newest row by StartDate; an unknown key leaves the array empty and indexing
        ' it throws.
        Return t.Select("PatientKey = '" & key & "'", "StartDate DESC")(0)
    End Function

    <Fact>
    Public Sub PopTriggers_CurrentPatientsOrWithDeducted()
        Dim t As DataTable = Table("Triggers", #10/1/2026#, #10/31/2026#)
        Assert.True(SVToolMain.poptriggers(AlcoholCodes, t, Db()))
        ' Current, non-private patients; ALC14's only event is after AuditEnd. Earlier events stay
        ' (ALC07's 2008 BI); ones with no date and other codes do not (ALC03, ALC01's 246..).
        Assert.Equal("ALC01,ALC02,ALC03,ALC04,ALC05,ALC06,ALC07,ALC10,ALC11,ALC12", Keys(t))
        Assert.Equal(2, t.Select("PatientKey = 'ALC07'").Length)
        Assert.Equal(1, t.Select("PatientKey = 'ALC03'").Length)
        Assert.Equal(3, t.Select("PatientKey = 'ALC01'").Length)
        Dim anna As DataRow = Row(t, "ALC01")
        Assert.Equal("1403801234", anna("CHINumber"))
        Assert.Equal(#6/1/2015#, anna("RegDate"))
        Assert.False(CBool(anna("IsDeducted")))
        Assert.True(IsDBNull(anna("DeductionDate")))
        Assert.True(IsDBNull(Row(t, "ALC10")("CHINumber")))
        Assert.Equal("0123456789", Row(t, "ALC11")("CHINumber"))
        Assert.Equal(#10/28/2026#, Row(t, "ALC11")("StartDate"))
        Assert.Equal("Mclean", Row(t, "ALC12")("Surname"))
        Assert.Equal("Mary Ann", Row(t, "ALC12")("Forename"))

        t = Table("Triggers", #10/1/2026#, #10/31/2026#)
        ' All:=False is expected to bring back the deducted patients ALC08 and ALC09 too, with
        ' their deduction flag and date filled in.
        Assert.True(SVToolMain.poptriggers(AlcoholCodes, t, Db(), All:=False))
        Assert.Equal("ALC01,ALC02,ALC03,ALC04,ALC05,ALC06,ALC07,ALC08,ALC09,ALC10,ALC11,ALC12", Keys(t))
        Assert.True(CBool(Row(t, "ALC09")("IsDeducted")))
        Assert.Equal(#10/20/2026#, Row(t, "ALC09")("DeductionDate"))
    End Sub

    <Fact>
    Public Sub PopTriggers_LeavesRegDateUnsetWhenTheViewLacksIt()
        Dim t As DataTable = Table("Triggers", #10/1/2026#, #10/31/2026#)
        ' With RegDate renamed away, the query must still succeed and every row must leave RegDate
        ' as DBNull.
        Assert.True(SVToolMain.poptriggers(AlcoholCodes, t, Db("RegDate"), All:=False))
        Assert.True(Keys(t).Contains("ALC08"))
        Assert.All(t.Select(), Sub(r) Assert.True(IsDBNull(r("RegDate"))))
    End Sub

    <Fact>
    Public Sub PopTriggersNew_ReadsDeductedAndFallsBackWithoutDeductionDate()
        Dim t As DataTable = Table("Triggers", #10/1/2026#, #10/31/2026#)
        ' PopTriggersNew is expected to include deducted patients without an All argument, and to
        ' leave RegDate unset even though the script has it.
        Assert.True(SVToolMain.PopTriggersNew(AlcoholCodes, t, Db()))
        Assert.Equal("ALC01,ALC02,ALC03,ALC04,ALC05,ALC06,ALC07,ALC08,ALC09,ALC10,ALC11,ALC12", Keys(t))
        Assert.Equal(#10/20/2026#, Row(t, "ALC09")("DeductionDate"))
        Assert.True(IsDBNull(Row(t, "ALC01")("DeductionDate")))
        Assert.True(IsDBNull(Row(t, "ALC01")("RegDate")))

        t = Table("Triggers", #10/1/2026#, #10/31/2026#)
        ' Without a DeductionDate column no query error is logged. Deducted patients are expected
        ' to get AuditEnd as their deduction date instead, while current ones keep DBNull.
        Assert.True(SVToolMain.PopTriggersNew(AlcoholCodes, t, Db("DeductionDate")))
        Assert.Equal(0, SVToolMain.queryErrorTables.Count)
        Assert.Equal(#10/31/2026#, Row(t, "ALC09")("DeductionDate"))
        Assert.Equal(#10/31/2026#, Row(t, "ALC08")("DeductionDate"))
        Assert.True(IsDBNull(Row(t, "ALC01")("DeductionDate")))
        Assert.Equal("0123456789", Row(t, "ALC11")("CHINumber"))
    End Sub

    <Theory>
    <InlineData(True, 14)>
    <InlineData(False, 10)>
    Public Sub PopCriteria_AllKeepsHistoryUpToAuditEnd(ByVal all As Boolean, ByVal expected As Integer)
        Dim t As DataTable = Table("Readcodes", #10/1/2026#, #10/31/2026#)
        ' With all True, rows before AuditStart stay, 14 in total including the oldest event. With
        ' False that event is dropped and 10 rows remain. Neither case keeps a row after AuditEnd.
        Assert.True(SVToolMain.PopCriteria("ReadCode IN ('9k1A.', '38D4.')", t, Db(), all))
        Dim rows() As DataRow = t.Select("PatientKey LIKE 'ALC%'")
        Assert.Equal(expected, rows.Length)
        Assert.False(rows.Any(Function(r) CDate(r("StartDate")) > #10/31/2026#))
        Assert.Equal(all, rows.Any(Function(r) CDate(r("StartDate")) = #3/15/2008#))
        ' The newest ALC03 row must carry its value text in both cases.
        Assert.Equal("FAST score 2", Row(t, "ALC03")("Value"))
    End Sub

    <Fact>
    Public Sub PopScripts_TakesTwentyFourMonthsAndNamesUncodedDrugs()
        Dim t As DataTable = Table("Scripts", #10/1/2026#, #10/31/2026#)
        Assert.True(SVToolMain.popScripts("BNFCode LIKE '0208%' OR BNFCode LIKE '0410%'", t, Db()))
        ' Rows are listed in DateIssued order as key, date and BNF code. The earliest expected row
        ' falls exactly 24 months before AuditEnd. Drugs without a code take one from getBNF's
        ' name rules, e.g. "0208 practice drug", or stay blank, as for ALC06.
        Dim found As String = String.Join(";", t.Select("PatientKey LIKE 'ALC%'", "DateIssued").Select(Function(r) _
            r("PatientKey") & " " & CDate(r("DateIssued")).ToString("yyyy-MM-dd") & " " & r("BNFCode")))
        Assert.Equal("ALC02 2024-10-31 080103 practice drug;ALC01 2025-06-01 0208020V0;ALC01 2025-07-01 0208020V0;" & _
                     "ALC06 2026-02-14 ;ALC03 2026-10-31 0208 practice drug", found)
    End Sub

    <Fact>
    Public Sub PopDPLog_NewestRunSetsDateAndVersion()
        ' Table is called only to set SVToolMain's shared audit settings; the returned table is
        ' discarded.
        Table("Triggers", #10/1/2026#, #10/31/2026#)
        Assert.True(SVToolMain.PopDPLog(Db()))
        ' The newest run in the log is expected to set the Shared DPDate and DPVersion.
        Assert.Equal(#11/2/2026#, SVToolMain.DPDate)
        Assert.Equal("PracticeSys 2.1", SVToolMain.DPVersion)
    End Sub

    <Theory>
    <InlineData("Methotrexate 2.5mg tablets", "080103 practice drug")>
    <InlineData("WARFARIN 1mg", "0208 practice drug")>
    <InlineData("Olanzapine with warfarin", "040201 practice drug")>
    <InlineData("Diazepam 5mg tablets", "")>
    <InlineData("Cyclophosphamide 50mg tablets", "080101 practice drug")>
    Public Sub GetBNF_FirstMatchingNameRule(ByVal drug As String, ByVal expected As String)
        ' The cases expect the rules to match names regardless of case (upper-case WARFARIN still
        ' matches). They also expect the first rule to win when a name fits two, olanzapine before
        ' warfarin, and an unmatched name to give an empty string.
        Assert.Equal(expected, SVToolMain.getBNF(drug))
    End Sub

    <Fact>
    Public Sub FailingQuery_IsLoggedAndReturnsFalse()
        Dim t As DataTable = Table("Scripts", #10/1/2026#, #10/31/2026#)
        ' An unknown column makes the query fail. popScripts must then return False and log
        ' exactly one entry, prefixed with the table's title, whose text names the column.
        Assert.False(SVToolMain.popScripts("NoSuchColumn = 1", t, Db()))
        Assert.Equal(1, SVToolMain.queryErrorTables.Count)
        Assert.StartsWith("Repeat Dates and Prescibed Drugs: ", SVToolMain.queryErrorTables(0))
        Assert.True(SVToolMain.queryErrorTables(0).Contains("NoSuchColumn"))
    End Sub
End Class
