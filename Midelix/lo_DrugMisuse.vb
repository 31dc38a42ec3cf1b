''' <summary>
''' Drug Misuse Service - Midelix version
''' </summary>
Public Class lo_DrugMisuse
    Inherits JaltaDor.EnhancedService

#Region "Class level variables"

    ''' <summary>
    ''' Shadows gives this class a DMcounts-typed field of the same name. The constructor and
    ''' AuditPatient also store this object in MyBase.counts, so base-class code counts into the
    ''' same object.
    ''' </summary>
    Protected Shadows counts As DMcounts

#End Region

    ''' <summary>
    ''' The service's Read codes and BNF script groups (listed in the README). Its patients are
    ''' those with the drug misuse register code.
    ''' </summary>
    Public Sub New(ByVal table As DataTable)
        ' The base constructor receives the service name and table before any code group is added.
        MyBase.New("DrugMisuse", table)
        ' FillPatients selects the service's patients from the Triggers table through this group.
        readcodes.Add("Trigger", "9k5..")
        readcodes.Add("Removal", "9k5Z.")
        readcodes.Add("Review", "9k5R.")
        readcodes.Add("Management Plan", "9k5M.")
        readcodes.Add("SMR", "9k5S.")
        readcodes.Add("BBV Review", "9k5V.")
        readcodes.Add("Toxicology", "4Q1..")
        ' A group with several codes matches any of them, and codes without a trailing % are
        ' compared exactly.
        readcodes.Add("Ever Injected", "1T10.", "1T13.")
        readcodes.Add("Currently Injecting", "1T11.", "1T12.")
        readcodes.Add("BBV Discussion", "67I8.")
        readcodes.Add("BBV Referral", "8H7V.")
        readcodes.Add("HepB 1st", "65F1.")
        readcodes.Add("HepB 2nd", "65F2.")
        readcodes.Add("HepB 3rd", "65F3.")
        readcodes.Add("HepB Booster", "65F5.")
        readcodes.Add("HepB Post Imm", "43hN.")
        readcodes.Add("HepB Infection", "A707.")
        readcodes.Add("HepB Declined", "8I3J.")
        ' A7072 is also in "Chronic Infection", as are A7080 (HepC Status) and 43C4. (HIV Test).
        ' Groups are independent, so one entry counts for every group holding its code, while
        ' GetAllWhere drops the duplicates.
        readcodes.Add("HepB Chronic", "A7072")
        readcodes.Add("HepC Antibody", "43X2.", "43X3.")
        readcodes.Add("HepC PCR", "4J3R.", "4J3S.")
        readcodes.Add("HepC Antigen", "43jC.")
        readcodes.Add("HepC Declined", "8IEJ.")
        readcodes.Add("HepC Status", "A7080", "A7081")
        readcodes.Add("HepA 1st", "65K1.")
        readcodes.Add("HepA 2nd", "65K2.")
        readcodes.Add("HepA Infection", "A700.")
        readcodes.Add("HepA Declined", "8I3K.")
        readcodes.Add("HIV Test", "43C3.", "43C4.")
        readcodes.Add("HIV Declined", "8I3L.")
        readcodes.Add("Christo", "38QA.")
        readcodes.Add("Sexual Health", "67IJ.")
        readcodes.Add("Chronic Infection", "A7072", "A7080", "43C4.")
        ' Script groups end in %, so Filter matches them with LIKE as prefixes. "Other" (0410%)
        ' also matches the methadone prefix, which PatientScripts takes out.
        scripts.Add("Methadone", "0410030C0%")
        scripts.Add("Dihydrocodeine", "0407020G0%")
        scripts.Add("Diazepam", "0401020K0%")
        scripts.Add("Other", "0410%")
        ' counts and MyBase.counts must refer to the same DMcounts, so both are set here.
        counts = New DMcounts
        MyBase.counts = counts
    End Sub

    ''' <summary>
    ''' Fills the patient's columns from the latest entry of each code group and script group, marks
    ''' what was recorded in the audit period (Pass_..., BBV_Pass_...) and claims for a passing
    ''' patient. Patients removed from the register before the audit period are not included.
    ''' </summary>
    Protected Overrides Function AuditPatient(ByVal pInfo As JaltaDor.TreeInfo, ByVal StartDate As Date, ByVal Trigger As String, ByVal PatientRow As System.Data.DataRow) As Boolean

        ' Set again for each patient, so any counting done through the base field lands in this
        ' DMcounts.
        MyBase.counts = counts

        ' Holds both Read code entries and scripts for the patient, told apart by the Source
        ' column.
        Dim PatientReadcodes As DataTable = Me.GetPatientsReadcodes(pInfo.PatientKey)

#Region "Register"
        ' A removal on or after the latest register entry takes the patient off the register.
        Dim Registered As Date = FillLatest(PatientRow, PatientReadcodes, "Trigger", "", "")
        ' The removal code and date columns are filled even when the removal is older than the
        ' latest register entry.
        Dim Removed As Date = FillLatest(PatientRow, PatientReadcodes, "Removal", "RemovalReadCode", "RemovalDate")
        ' No removal gives the default Date, which counts as on the register. For example, a
        ' register entry on 1 March after a removal on 10 January keeps the patient on; a removal
        ' on the same day as the register entry does not, because the test is strictly less than.
        Dim OnRegister As Boolean = Removed = #12:00:00 AM# Or Removed < Registered
        PatientRow("OnRegister") = OnRegister

        ' Only patients off the register and removed before AuditStart are excluded. A removal on
        ' or after AuditStart keeps the patient included, and that patient is counted as Removed
        ' below.
        If Not OnRegister And Removed < JaltaDor.SVToolMain.AuditStart Then
            PatientRow("Included") = False
            Return False
        End If

        ' A deduction with no date counts as deducted, and one dated after AuditEnd does not. For
        ' example, a deduction the day after AuditEnd still gives "Yes".
        Dim Deducted As Boolean = CBool(PatientRow("IsDeducted")) AndAlso (IsDBNull(PatientRow("DeductionDate")) OrElse CDate(PatientRow("DeductionDate")) <= JaltaDor.SVToolMain.AuditEnd)
        PatientRow("RegisteredAtPractice") = If(Deducted, "No", "Yes")
#End Region

#Region "Monitoring"
        ' Plan is kept for the claim test and the claim date below.
        Dim Plan As Date = FillLatest(PatientRow, PatientReadcodes, "Management Plan", "", "Management_Plan")
        Dim ReviewDate As New Date
        Dim Appointments As Short = 0
        ' Rows come in ascending date order, so ReviewDate ends as the latest review inside the
        ' period, and Appointments counts only in-period reviews.
        For Each row As DataRow In PatientReadcodes.Select("Source = 'Read code' AND " & readcodes.GetWhere("Review"), "StartDate")
            If InPeriod(CDate(row!StartDate)) Then
                Appointments += 1S
                ReviewDate = CDate(row!StartDate).Date
            End If
        Next
        PatientRow("Appointments") = Appointments

        ' Only the latest entry of each group is tested. An in-period entry followed by a later
        ' one after AuditEnd therefore gives False.
        PatientRow("Pass_Toxicology") = InPeriod(FillLatest(PatientRow, PatientReadcodes, "Toxicology", "", "Toxicology"))
        PatientRow("Pass_SMR") = InPeriod(FillLatest(PatientRow, PatientReadcodes, "SMR", "", "SMR"))

        ' Latest first, so only the newest entry's Value is read.
        Dim Christo() As DataRow = PatientReadcodes.Select("Source = 'Read code' AND " & readcodes.GetWhere("Christo"), "StartDate DESC")
        If Christo.Length > 0 Then
            PatientRow("Christo_Date") = Christo(0)!StartDate
            Dim Score As Decimal = GetDecimalValue(Christo(0)!Value.ToString)
            ' A negative result from GetDecimalValue is not stored, so Christo_Score stays as it
            ' was.
            If Score >= 0 Then PatientRow("Christo_Score") = Score
        End If
        ' The returned date is not used; the call only fills Sex_Health.
        FillLatest(PatientRow, PatientReadcodes, "Sexual Health", "", "Sex_Health")
#End Region

#Region "Prescribing"
        ' The dose is the first number in the drug name; Freq is the number of issues in the audit
        ' period.
        Dim Methadone() As DataRow = PatientScripts(PatientReadcodes, "Methadone")
        ' The arrays are latest first, so dose and date come from the newest script even when it
        ' falls outside the period.
        If Methadone.Length > 0 Then
            PatientRow("Script_Methadone_Dose") = GetDecimalValue(Methadone(0)!Value.ToString)
            PatientRow("Script_Methadone_Date") = Methadone(0)!StartDate
            PatientRow("Script_Methadone_Freq") = Issued(Methadone).ToString
            ' True only when at least one methadone script falls in the audit period.
            PatientRow("Methadone_Script") = Issued(Methadone) > 0
        End If
        Dim Dihydro() As DataRow = PatientScripts(PatientReadcodes, "Dihydrocodeine")
        If Dihydro.Length > 0 Then
            PatientRow("Script_Dihydro_Dose") = GetDecimalValue(Dihydro(0)!Value.ToString)
            PatientRow("Script_Dihydro_Freq") = Issued(Dihydro).ToString
        End If
        Dim Diazepam() As DataRow = PatientScripts(PatientReadcodes, "Diazepam")
        If Diazepam.Length > 0 Then
            PatientRow("Script_Diazepam_Dose") = GetDecimalValue(Diazepam(0)!Value.ToString)
            PatientRow("Script_Diazepam_Freq") = Issued(Diazepam).ToString
        End If
        Dim Other() As DataRow = PatientScripts(PatientReadcodes, "Other")
        If Other.Length > 0 Then
            PatientRow("Script_Other_Name") = Other(0)!Value
            PatientRow("Script_Other_Dose") = GetDecimalValue(Other(0)!Value.ToString)
        End If

        ' Prescribing and Disp_Text come from the latest script of any of the four groups.
        Dim LastScript As DataRow = Nothing
        ' Only element 0 of each list is compared, since each list is already sorted latest first.
        For Each list As DataRow() In New DataRow()() {Methadone, Dihydro, Diazepam, Other}
            If list.Length > 0 AndAlso (LastScript Is Nothing OrElse CDate(list(0)!StartDate) > CDate(LastScript!StartDate)) Then LastScript = list(0)
        Next
        If Not LastScript Is Nothing Then
            PatientRow("Prescribing") = LastScript!StartDate
            PatientRow("Disp_Text") = LastScript!Value
        End If
#End Region

#Region "Blood-borne viruses"
        ' Latest of the two groups' latest dates; it stays the default Date when neither group has
        ' an entry.
        Dim Injecting As Date = Latest(FillLatest(PatientRow, PatientReadcodes, "Ever Injected", "EverInjected", ""), _
                                       FillLatest(PatientRow, PatientReadcodes, "Currently Injecting", "CurrentlyInjecting", ""))
        If Injecting <> #12:00:00 AM# Then PatientRow("InjectingStatus") = Injecting

        PatientRow("BBV_Pass_Inject_Status") = InPeriod(Injecting)
        PatientRow("BBV_Pass_Discussion") = InPeriod(FillLatest(PatientRow, PatientReadcodes, "BBV Discussion", "", "BBV"))

        Dim Referral As Date = FillLatest(PatientRow, PatientReadcodes, "BBV Referral", "BBV_Treat_Supp", "")
        ' This is the same Select FillLatest used, so row 0 exists whenever Referral is not the
        ' default.
        If Referral <> #12:00:00 AM# Then PatientRow("BBV_Treat_SuppTxt") = PatientReadcodes.Select("Source = 'Read code' AND " & readcodes.GetWhere("BBV Referral"), "StartDate DESC")(0)!Value
        PatientRow("BBV_Pass_Refferal") = InPeriod(Referral)

        ' The default Date is the smallest Date, so any recorded immunisation wins the Max.
        Dim HepB As Date = Latest(FillLatest(PatientRow, PatientReadcodes, "HepB 1st", "", "HepB_1st_Imm"), _
                                  FillLatest(PatientRow, PatientReadcodes, "HepB 2nd", "", "HepB_2nd_Imm"), _
                                  FillLatest(PatientRow, PatientReadcodes, "HepB 3rd", "", "HepB_3rd_Imm"), _
                                  FillLatest(PatientRow, PatientReadcodes, "HepB Booster", "", "HepB_Booster"))
        PatientRow("Pass_HepB") = InPeriod(HepB)
        FillLatest(PatientRow, PatientReadcodes, "HepB Post Imm", "", "HepB_Post_Imm")
        FillLatest(PatientRow, PatientReadcodes, "HepB Infection", "HepB_Infection", "")
        FillLatest(PatientRow, PatientReadcodes, "HepB Declined", "HepB_Declined", "")
        FillLatest(PatientRow, PatientReadcodes, "HepB Chronic", "HepB_Chronic", "HepB_ChronicDate")

        Dim HepCTest As Date = Latest(FillLatest(PatientRow, PatientReadcodes, "HepC Antibody", "HepC_AntiBody", "HepC_antdate"), _
                                      FillLatest(PatientRow, PatientReadcodes, "HepC PCR", "HepC_PCR", "HepC_PCRdate"), _
                                      FillLatest(PatientRow, PatientReadcodes, "HepC Antigen", "HepC_Antigen", "HepC_Antigendate"))
        If HepCTest <> #12:00:00 AM# Then PatientRow("HepC_TestDate") = HepCTest
        Dim HepCDeclined As Date = FillLatest(PatientRow, PatientReadcodes, "HepC Declined", "HepC_Declined", "HepC_DeclinedDate")
        ' A test or a decline in the period passes, with each dated by its own latest entry.
        PatientRow("BBV_Pass_HepC") = InPeriod(HepCTest) Or InPeriod(HepCDeclined)
        FillLatest(PatientRow, PatientReadcodes, "HepC Status", "HepC_Status", "")

        FillLatest(PatientRow, PatientReadcodes, "HepA 1st", "", "HepA_1st_Imm")
        FillLatest(PatientRow, PatientReadcodes, "HepA 2nd", "", "HepA_2nd_Imm")
        FillLatest(PatientRow, PatientReadcodes, "HepA Infection", "HepA_Infection", "")
        FillLatest(PatientRow, PatientReadcodes, "HepA Declined", "HepA_Declined", "")
        FillLatest(PatientRow, PatientReadcodes, "HIV Test", "HIV", "HIVdate")
        FillLatest(PatientRow, PatientReadcodes, "HIV Declined", "HIV_Declined", "HIVdeclndate")

        ' A chronic infection needs its review in the audit period.
        Dim Chronic As Boolean = FillLatest(PatientRow, PatientReadcodes, "Chronic Infection", "", "Chronic_InfectionDate") <> #12:00:00 AM#
        ' True when any chronic infection entry exists, whatever its date.
        PatientRow("Chronic_Infection") = Chronic
        ' And, unlike AndAlso, evaluates both sides, so BBV_Review is filled even for patients
        ' with no chronic infection.
        PatientRow("BBV_Pass_Chronic_Review") = Chronic And InPeriod(FillLatest(PatientRow, PatientReadcodes, "BBV Review", "", "BBV_Review"))

        ' The patient is included in BBV when any of the five BBV criteria is met.
        PatientRow("BBV_Included") = CBool(PatientRow("BBV_Pass_Inject_Status")) Or CBool(PatientRow("BBV_Pass_Discussion")) Or CBool(PatientRow("BBV_Pass_HepC")) Or _
                                     CBool(PatientRow("BBV_Pass_Chronic_Review")) Or CBool(PatientRow("BBV_Pass_Refferal"))
#End Region

#Region "Claim"
        ' A claim needs the patient on the register at the audit end and a management plan or
        ' review in the audit period.
        Dim Planned As Boolean = InPeriod(Plan) Or Appointments > 0
        ' Plan counts only when in the period; any in-period review also satisfies Planned.
        Dim Pass As Boolean = OnRegister And Planned
        PatientRow("Pass") = Pass
        PatientRow("Included") = True

        ' Points is the number of the eight criteria met, from 0 to 8, and is separate from the
        ' claim test.
        Dim Points As Short = 0
        For Each column As String In New String() {"Pass_Toxicology", "Pass_SMR", "Pass_HepB", "BBV_Pass_Inject_Status", "BBV_Pass_Discussion", _
                                                   "BBV_Pass_HepC", "BBV_Pass_Chronic_Review", "BBV_Pass_Refferal"}
            If CBool(PatientRow(column)) Then Points += 1S
        Next
        PatientRow("Points") = Points

        ' Every included patient adds to exactly one of OnRegister and Removed.
        If OnRegister Then counts.OnRegister.Incriment(1) Else counts.Removed.Incriment(1)
        If CBool(PatientRow("Pass_Toxicology")) Then counts.Toxicology.Incriment(1)
        If CBool(PatientRow("Pass_SMR")) Then counts.SMR.Incriment(1)
        If CBool(PatientRow("Pass_HepB")) Then counts.HepB.Incriment(1)
        If CBool(PatientRow("BBV_Pass_Inject_Status")) Then counts.InjectStatus.Incriment(1)
        If CBool(PatientRow("BBV_Pass_Discussion")) Then counts.Discussion.Incriment(1)
        If CBool(PatientRow("BBV_Pass_HepC")) Then counts.HepC.Incriment(1)
        If CBool(PatientRow("BBV_Pass_Chronic_Review")) Then counts.ChronicReview.Incriment(1)
        If CBool(PatientRow("BBV_Pass_Refferal")) Then counts.Referral.Incriment(1)

        ' The default Date makes NodeText leave the date out.
        Dim PatientNode As New TreeNode(pInfo.NodeText(#12:00:00 AM#, ""))
        pInfo.AllowDebug = True
        ' Force claim is offered only for failing patients.
        pInfo.AllowForceClaim = Not Pass
        pInfo.ToolTipTitle = "Drug Misuse"
        PatientNode.Tag = pInfo

        If Pass Then
            counts.pass.Incriment(1)
            PatientNode.ImageIndex = JaltaDor.TreeIcon.Rectangle
            PatientNode.ForeColor = Color.DarkGreen
            ' The claim date is the later of an in-period plan and the latest in-period review.
            ' For example, a plan on 2 February and a review on 9 March give 9 March. Pass ensures
            ' at least one of the two is not the default.
            AddClaim(PatientRow, Latest(If(InPeriod(Plan), Plan, New Date), ReviewDate), "Drug Misuse", PaymentDrugMisuse, 0, 0)
        Else
            counts.fail.Incriment(1)
            PatientNode.ImageIndex = JaltaDor.TreeIcon.Cross
            PatientNode.ForeColor = Color.Red
        End If
        PatientNode.SelectedImageIndex = PatientNode.ImageIndex

        ' Unmet claim criteria get the cross, which forceClaim lists; the other entries only inform.
        If OnRegister Then
            addNode(PatientNode, JaltaDor.TreeIcon.Rectangle, "On the drug misuse register", "", "", Color.DarkGreen, Nothing)
        Else
            addNode(PatientNode, JaltaDor.TreeIcon.Cross, "Removed from the drug misuse register on " & Removed.ToString("dd/MM/yyyy"), "", "", Color.Red, Nothing)
        End If
        AddCriterion(PatientNode, Planned, "Management plan or review", True)
        AddCriterion(PatientNode, CBool(PatientRow("Pass_Toxicology")), "Toxicology", False)
        AddCriterion(PatientNode, CBool(PatientRow("Pass_SMR")), "SMR", False)
        AddCriterion(PatientNode, CBool(PatientRow("Pass_HepB")), "Hepatitis B immunisation", False)
        AddCriterion(PatientNode, CBool(PatientRow("BBV_Pass_Inject_Status")), "Injecting status", False)
        AddCriterion(PatientNode, CBool(PatientRow("BBV_Pass_Discussion")), "BBV discussion", False)
        AddCriterion(PatientNode, CBool(PatientRow("BBV_Pass_HepC")), "Hepatitis C test or decline", False)
        ' The chronic review line appears only for patients with a chronic infection.
        If Chronic Then AddCriterion(PatientNode, CBool(PatientRow("BBV_Pass_Chronic_Review")), "Chronic infection review", False)
        AddCriterion(PatientNode, CBool(PatientRow("BBV_Pass_Refferal")), "BBV treatment or support referral", False)

        ' NodeID links the audit row to its stored node, and LocalNodes reads it back.
        PatientRow("NodeID") = nodes.addNode(PatientNode)
#End Region

        ' Reached only for included patients; the early return above gives False.
        Return True

    End Function

    Protected Overrides Sub CompleteAudit()

        output.AddSummary("Drug Misuse Register")
        output.AddSummary("Number of patients on the register", counts.OnRegister.Value)
        output.AddSummary("Number of patients removed during the audit period", counts.Removed.Value)
        output.AddSummary("Number of claims", counts.pass.Value)
        ' The fail line appears only when there is at least one fail.
        If counts.fail.Value > 0 Then output.AddSummary("Number of fails", counts.fail.Value)

        output.AddSummary("Recorded in the audit period")
        output.AddSummary("Toxicology", counts.Toxicology.Value)
        output.AddSummary("SMR", counts.SMR.Value)
        output.AddSummary("Hepatitis B immunisation", counts.HepB.Value)

        output.AddSummary("Blood-borne viruses")
        output.AddSummary("Injecting status", counts.InjectStatus.Value)
        output.AddSummary("BBV discussion", counts.Discussion.Value)
        output.AddSummary("Hepatitis C test or decline", counts.HepC.Value)
        output.AddSummary("Chronic infection review", counts.ChronicReview.Value)
        output.AddSummary("Treatment or support referral", counts.Referral.Value)

        ' For example, 12 claims at 50 each give 600.
        output.AddMoney("Income currently available for Drug Misuse", CDbl(PaymentDrugMisuse * counts.pass.Value))

        output.AddIcon(JaltaDor.TreeIcon.Rectangle, "Passing / recorded in the audit period", "")
        output.AddIcon(JaltaDor.TreeIcon.Cross, "Failing", "")
        output.AddIcon(JaltaDor.TreeIcon.Dash, "Not recorded in the audit period", "")
        AddToFinancial(_MainDataSet, ServiceName, counts.pass.Value, BudgetValue, counts.pass.Value * PaymentDrugMisuse)

    End Sub

    Protected Overrides Sub LocalNodes()

        Dim Passing As New TreeNode("Passing patients")
        Dim Failing As New TreeNode("Failing patients")

        ' Rows come sorted by name, so each group lists patients alphabetically.
        For Each row As DataRow In _AuditTable.Select("Included = True AND Enabled = True", "Surname, Forename, DateOfBirth")
            Dim tempNode As TreeNode = nodes.getNode(CInt(row("NodeID")))
            tempNode.Collapse()
            ' Adding the stored node here moves it under its group.
            If CBool(row("Pass")) Then Passing.Nodes.Add(tempNode) Else Failing.Nodes.Add(tempNode)
        Next

        Passing.Expand()
        Failing.Expand()
        ' Groups without patients are left out of the tree.
        If Passing.Nodes.Count > 0 Then AddTreeNode(Passing)
        If Failing.Nodes.Count > 0 Then AddTreeNode(Failing)
    End Sub

    ''' <summary>
    ''' One row per patient on the register, from the latest register entry. Patients deducted
    ''' before the audit period are dropped.
    ''' </summary>
    Protected Overrides Sub FillPatients()

        ' Cleared first, so a rerun does not repeat rows.
        _AuditTable.Clear()
        JaltaDor.SVToolMain.SetStatusText(_ServiceName & ": Filling data table")

        ' Triggers come latest first, and Rows.Find on PatientKey keeps only the first, so each
        ' patient's row comes from their latest register entry.
        For Each trigger As DataRow In _MainDataSet.Tables("Triggers").Select(readcodes.GetTriggerWhere, "StartDate DESC")
            ' A deduction without a date is not dropped; only a known date before AuditStart drops
            ' the trigger.
            Dim dropped As Boolean = CBool(trigger("IsDeducted")) AndAlso Not IsDBNull(trigger("DeductionDate")) AndAlso CDate(trigger("DeductionDate")) < JaltaDor.SVToolMain.AuditStart
            If Not dropped AndAlso _AuditTable.Rows.Find(trigger("PatientKey")) Is Nothing Then
                Dim row As DataRow = NewAuditRow(trigger)
                row("SeenByName") = JaltaDor.SVToolMain.getClinician(_MainDataSet, trigger("SeenByClinicianCode").ToString)
                _AuditTable.Rows.Add(row)
            End If
        Next

    End Sub

#Region "Debugging"

    Public Overrides Sub DebugPatient(ByVal PatientKey As String)

        ' Single quotes in the key are doubled so the filter stays a valid string literal.
        Dim Results() As DataRow = _AuditTable.Select("PatientKey = '" & PatientKey.Replace("'", "''") & "'")

        ' Patients not in the audit table get no debug entry.
        If Results.Length > 0 Then

            Dim PatientReadcodes As DataTable = Me.GetPatientsReadcodes(PatientKey)
            Dim rw As DataRow = Results(0)
            ' The trigger shown is the one FillPatients kept, the latest register entry.
            Dim debugEntry As JaltaDor.ServiceDebug.DebugPatient = e_PatientDebug.addPatient(PatientKey, CDate(rw!StartDate).Date, rw!Readcode.ToString)

            Dim where As String = readcodes.GetWhere("Trigger") & " OR " & readcodes.GetWhere("Removal")
            Dim register As JaltaDor.ServiceDebug.debugCriteria = debugEntry.newCriteria("On the drug misuse register", where)
            register.passed = CBool(rw!OnRegister)
            ' Both Selects return the same DataRow objects from PatientReadcodes, so Contains can
            ' tell a removal row from a register row.
            Dim removals() As DataRow = PatientReadcodes.Select("Source = 'Read code' AND " & readcodes.GetWhere("Removal"))
            For Each row As DataRow In PatientReadcodes.Select("Source = 'Read code' AND (" & where & ")", "StartDate")
                Dim reason As String = If(removals.Contains(row), "Removed from the register", "Added to the register")
                register.addEvent(row!ReadCode, CDate(row!StartDate).Date, row!Value.ToString, row!Source, reason)
            Next

            ' Each criterion lists the entries of all its groups together.
            DebugCriteria(debugEntry, PatientReadcodes, "Management plan or review", "Management Plan", "Review")
            DebugCriteria(debugEntry, PatientReadcodes, "Toxicology", "Toxicology")
            DebugCriteria(debugEntry, PatientReadcodes, "SMR", "SMR")
            DebugCriteria(debugEntry, PatientReadcodes, "Hepatitis B immunisation", "HepB 1st", "HepB 2nd", "HepB 3rd", "HepB Booster")
            DebugCriteria(debugEntry, PatientReadcodes, "Injecting status", "Ever Injected", "Currently Injecting")
            DebugCriteria(debugEntry, PatientReadcodes, "BBV discussion", "BBV Discussion")
            DebugCriteria(debugEntry, PatientReadcodes, "Hepatitis C test or decline", "HepC Antibody", "HepC PCR", "HepC Antigen", "HepC Declined")
            DebugCriteria(debugEntry, PatientReadcodes, "Chronic infection review", "BBV Review")
            DebugCriteria(debugEntry, PatientReadcodes, "BBV treatment or support referral", "BBV Referral")

            MyBase.DebugPatient(PatientKey)

        End If

    End Sub

    ''' <summary>Lists the patient's entries of the groups, each in or outwith the audit period.</summary>
    Private Sub DebugCriteria(ByVal debugEntry As JaltaDor.ServiceDebug.DebugPatient, ByVal PatientReadcodes As DataTable, ByVal name As String, ByVal ParamArray groups() As String)
        ' Each group's filter is already in brackets, and the outer brackets make the Source test
        ' apply to every group.
        Dim where As String = String.Join(" OR ", groups.Select(Function(g) readcodes.GetWhere(g)))
        Dim criteria As JaltaDor.ServiceDebug.debugCriteria = debugEntry.newCriteria(name, where)
        ' passed becomes True when any entry lies in the period, not only the latest.
        For Each row As DataRow In PatientReadcodes.Select("Source = 'Read code' AND (" & where & ")", "StartDate")
            Dim rowDate As Date = CDate(row!StartDate).Date
            Dim reason As String = "Recorded outwith the audit period"
            If InPeriod(rowDate) Then
                reason = "Recorded in the audit period"
                criteria.passed = True
            End If
            criteria.addEvent(row!ReadCode, rowDate, row!Value.ToString, row!Source, reason)
        Next
    End Sub

#End Region

#Region "Summary"

    Public Overrides ReadOnly Property Summary() As String
        Get
            ' The lines follow the same order as SummaryData.
            Return "Drug Misuse" & vbNewLine & vbNewLine & _
                "Number of patients on the drug misuse register: " & counts.OnRegister.Value & vbNewLine & _
                "Number of patients removed from the register during the audit period: " & counts.Removed.Value & vbNewLine & _
                "Number of drug misuse claims: " & counts.pass.Value & vbNewLine & _
                "Number of patients with toxicology: " & counts.Toxicology.Value & vbNewLine & _
                "Number of patients with an SMR: " & counts.SMR.Value & vbNewLine & _
                "Number of patients given hepatitis B immunisation: " & counts.HepB.Value & vbNewLine & _
                "Number of patients with injecting status recorded: " & counts.InjectStatus.Value & vbNewLine & _
                "Number of patients with a BBV discussion: " & counts.Discussion.Value & vbNewLine & _
                "Number of patients tested for hepatitis C or declining: " & counts.HepC.Value & vbNewLine & _
                "Number of chronic infection reviews: " & counts.ChronicReview.Value & vbNewLine & _
                "Number of treatment or support referrals: " & counts.Referral.Value
        End Get
    End Property

    Public Overrides ReadOnly Property SummaryData() As String
        Get
            ' The values follow the order of Summary.
            Return counts.OnRegister.Value & vbNewLine & _
                    counts.Removed.Value & vbNewLine & _
                    counts.pass.Value & vbNewLine & _
                    counts.Toxicology.Value & vbNewLine & _
                    counts.SMR.Value & vbNewLine & _
                    counts.HepB.Value & vbNewLine & _
                    counts.InjectStatus.Value & vbNewLine & _
                    counts.Discussion.Value & vbNewLine & _
                    counts.HepC.Value & vbNewLine & _
                    counts.ChronicReview.Value & vbNewLine & _
                    counts.Referral.Value
        End Get
    End Property

#End Region

#Region "Submission"

    ''' <summary>
    ''' Writes the audit table to "PracticeCode_DrugMisuse_MMMyy.xml" in the submission folder
    ''' (through the save dialog unless generateName). For e-mail it also writes the
    ''' SimpleCrypt-encoded copy with the extension ".talrivik" and returns that path; otherwise
    ''' the .xml path. Returns "" when nothing was written.
    ''' </summary>
    Public Function CreateXML(ByVal generateName As Boolean, ByVal forEmail As Boolean) As String

        ' Picked before the dialog so it can be offered as the suggested name.
        Dim myFile As String = SubmissionFileName("DrugMisuse")

        If Not generateName Then
            Dim saver As New SaveFileDialog()
            saver.InitialDirectory = JaltaDor.SVToolMain.SubmissionDir
            saver.FileName = IO.Path.GetFileName(myFile)
            saver.Filter = "XML files (*.xml)|*.xml"
            saver.Title = "Save...."
            ' Cancel sets myFile to "", which ends the call below.
            If saver.ShowDialog() = DialogResult.OK Then myFile = saver.FileName Else myFile = ""
        End If

        If myFile = "" Then Return ""

        Try
            ' DataTable.WriteXml with a path writes the rows without the schema.
            _AuditTable.WriteXml(myFile)
            If forEmail Then
                ' ChangeExtension swaps .xml for .talrivik, and the .xml file is also left on
                ' disk.
                Dim encoded As String = IO.Path.ChangeExtension(myFile, ".talrivik")
                IO.File.WriteAllText(encoded, JaltaDor.SVToolMain.SimpleCrypt(IO.File.ReadAllText(myFile)))
                Return encoded
            End If
            Return myFile
        Catch ex As Exception
            ' Any write error is shown to the user, and "" tells the caller nothing was written.
            MessageBox.Show(ex.Message)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' The first free name "PracticeCode_kind_MMMyy.xml", then "..._1.xml" and so on, in the
    ''' submission folder (created when missing); "" when the folder cannot be used.
    ''' </summary>
    Friend Shared Function SubmissionFileName(ByVal kind As String) As String
        ' AuditEnd formatted as MMMyy gives a three-letter month and a two-digit year.
        Dim fileNameStub As String = JaltaDor.SVToolMain.PracticeCode & "_" & kind & "_" & JaltaDor.SVToolMain.AuditEnd.ToString("MMMyy")
        Try
            If Not IO.Directory.Exists(JaltaDor.SVToolMain.SubmissionDir) Then IO.Directory.CreateDirectory(JaltaDor.SVToolMain.SubmissionDir)
            Dim myFile As String = IO.Path.Combine(JaltaDor.SVToolMain.SubmissionDir, fileNameStub & ".xml")
            Dim x As Integer = 1
            ' For example, when the plain name and "_1" both exist, the loop tries "_1", then
            ' "_2", and returns "_2".
            While IO.File.Exists(myFile)
                myFile = IO.Path.Combine(JaltaDor.SVToolMain.SubmissionDir, fileNameStub & "_" & x & ".xml")
                x = x + 1
            End While
            Return myFile
        Catch ex As Exception
            ' Any folder or file error gives "", which CreateXML treats as nothing to write.
            Return ""
        End Try
    End Function

#End Region

#Region "Support"

    ''' <summary>Amount per drug misuse claim, for the claims, the income summary and the financial figures.</summary>
    Protected Const PaymentDrugMisuse As Decimal = 50

    Private Function InPeriod(ByVal EventDate As Date) As Boolean
        ' Both ends are inclusive, and only the day of EventDate is compared.
        Return EventDate.Date >= JaltaDor.SVToolMain.AuditStart And EventDate.Date <= JaltaDor.SVToolMain.AuditEnd
    End Function

    Private Function Latest(ByVal ParamArray dates() As Date) As Date
        ' With every argument the default Date, the result is the default Date too.
        Return dates.Max
    End Function

    ''' <summary>
    ''' Copies the Read code and date of the group's latest entry into the columns named ("" for
    ''' none) and returns its date; the default Date when the patient has none.
    ''' </summary>
    Private Function FillLatest(ByVal PatientRow As DataRow, ByVal PatientReadcodes As DataTable, ByVal group As String, ByVal codeColumn As String, ByVal dateColumn As String) As Date
        ' A group that readcodes does not hold gives "1 = 0", so no rows match and the default
        ' Date is returned.
        Dim rows() As DataRow = PatientReadcodes.Select("Source = 'Read code' AND " & readcodes.GetWhere(group), "StartDate DESC")
        If rows.Length = 0 Then Return New Date
        If codeColumn <> "" Then PatientRow(codeColumn) = rows(0)!ReadCode
        ' The time of day is dropped, so later day comparisons ignore it.
        If dateColumn <> "" Then PatientRow(dateColumn) = CDate(rows(0)!StartDate).Date
        Return CDate(rows(0)!StartDate).Date
    End Function

    ''' <summary>The patient's scripts of the group, latest first ("Other" leaves out methadone).</summary>
    Private Function PatientScripts(ByVal PatientReadcodes As DataTable, ByVal group As String) As DataRow()
        Dim where As String = "Source = 'Script' AND " & scripts.GetWhere(group)
        ' Without the NOT, methadone scripts would also fall into "Other" through the 0410%
        ' prefix.
        If group = "Other" Then where = where & " AND NOT " & scripts.GetWhere("Methadone")
        Return PatientReadcodes.Select(where, "StartDate DESC")
    End Function

    Private Function Issued(ByVal rows() As DataRow) As Integer
        ' The number of the group's scripts dated inside the audit period.
        Return rows.Where(Function(r) InPeriod(CDate(r!StartDate))).Count
    End Function

    ''' <summary>
    ''' Adds a criterion under the patient: recorded in the audit period (rectangle), an unmet claim
    ''' criterion (cross) or not recorded (dash).
    ''' </summary>
    Private Sub AddCriterion(ByVal PatientNode As TreeNode, ByVal passed As Boolean, ByVal name As String, ByVal claimCriterion As Boolean)
        ' Only claim criteria get the red cross; other unmet criteria get the grey dash.
        If passed Then
            addNode(PatientNode, JaltaDor.TreeIcon.Rectangle, name & ": recorded in the audit period", "", "", Color.DarkGreen, Nothing)
        ElseIf claimCriterion Then
            addNode(PatientNode, JaltaDor.TreeIcon.Cross, name & ": not recorded in the audit period", "", "", Color.Red, Nothing)
        Else
            addNode(PatientNode, JaltaDor.TreeIcon.Dash, name & ": not recorded in the audit period", "", "", Color.DarkGray, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' One counter per summary figure; NewCount comes from the base CountsClass.
    ''' </summary>
    Protected Class DMcounts
        Inherits JaltaDor.EnhancedService.CountsClass
        Public OnRegister As CountItem = NewCount()
        Public Removed As CountItem = NewCount()
        Public Toxicology As CountItem = NewCount()
        Public SMR As CountItem = NewCount()
        Public HepB As CountItem = NewCount()
        Public InjectStatus As CountItem = NewCount()
        Public Discussion As CountItem = NewCount()
        Public HepC As CountItem = NewCount()
        Public ChronicReview As CountItem = NewCount()
        Public Referral As CountItem = NewCount()
    End Class

#End Region

End Class
