' Audits each patient's alcohol screening, brief intervention (BI), other-agency BI and follow-up
' records against a contract start date and the audit period. It decides BI and follow-up pass or
' fail, and produces claims, counts, a result tree and two reports. FillPatients copies trigger
' rows dated on or after the contract start into _AuditTable, keeping or logging each one by its
' audit-period and deduction dates. AuditPatient reads one patient's coded records section by
' section in a fixed order, because the BI section builds the list of BI dates that the follow-up
' section checks against, and it writes the results into the patient's row. Results go into one
' BIcounts instance shared with the base class, which CompleteAudit, Summary and SummaryData read.
' LocalNodes files the tree nodes using the NodeID and ScreeningOnly columns that AuditPatient
' writes, and the two report handlers bind _AuditTable to report viewers.
Imports JaltaDor
Imports System.Collections.ObjectModel


''' <summary>
''' Alcohol Brief Intervention Service - Midelix version
''' </summary>
Public Class lo_AlcoholBI_New
    Inherits JaltaDor.EnhancedService

#Region "Class level variables"

    ''' <summary>
    ''' Earliest accepted record date: FillPatients and every section of AuditPatient ignore codes
    ''' dated before it, and DebugPatient labels them as recorded before the contract. Moving it
    ''' therefore changes which history counts toward the one-year BI and follow-up rules, as well
    ''' as which rows enter the audit.
    ''' </summary>
    Protected ContractStart As Date
    ''' <summary>
    ''' Declared WithEvents so the Handles clause on PaymentReport can attach to the Click events of
    ''' this button and its menu item; the constructor creates both and passes them to AddReport.
    ''' </summary>
    Private WithEvents ButtonPayment As Button
    Private WithEvents MenuPayment As ToolStripMenuItem


    ''' <summary>
    ''' The same pattern for the follow-up report: ReportFollowUps handles Click from either
    ''' control.
    ''' </summary>
    Private WithEvents ButtonFollowUps As Button
    Private WithEvents MenuFollowUps As ToolStripMenuItem

    ''' <summary>
    ''' Shadows the base field with the concrete BIcounts type so the counters can be reached
    ''' without casts. The constructor assigns the same instance to MyBase.counts, so the base class
    ''' and this class see the same counters; replacing one field without the other would split
    ''' them.
    ''' </summary>
    Protected Shadows counts As BIcounts

#End Region

    ''' <summary>
    ''' The service's Read codes (listed in the README), its contract start and its two reports.
    ''' </summary>
    Public Sub New(ByVal table As DataTable)
        MyBase.New("Alcohol BI", table)
        ContractStart = #4/1/2008#
        ' The group names given to readcodes.Add are the keys later passed to GetWhere, so a group
        ' must be added here before any section selects it. The Trigger list combines the
        ' screening, other-agency BI, BI and follow-up codes but leaves out the consent code.
        readcodes.Add("Screening", "38D4.", "388u.", "9O...")
        readcodes.Add("BIOther", "9k1B.")
        readcodes.Add("BI", "9k1A.")
        readcodes.Add("Follow Up", "9k1C.")
        readcodes.Add("Consent", "9k1D.")
        readcodes.Add("Trigger", "38D4.", "388u.", "9O...", "9k1A.", "9k1B.", "9k1C.")
        counts = New BIcounts
        MyBase.counts = counts
        ButtonPayment = New Button With {.Text = "Payment report"}
        MenuPayment = New ToolStripMenuItem("Payment report")
        ButtonFollowUps = New Button With {.Text = "Follow-up report"}
        MenuFollowUps = New ToolStripMenuItem("Follow-up report")
        ' AddReport receives each report's button and menu item; clicking either one runs the
        ' matching handler through the WithEvents fields.
        AddReport(ButtonPayment, MenuPayment)
        AddReport(ButtonFollowUps, MenuFollowUps)
    End Sub

    ''' <summary>
    ''' Audits one patient and returns True when any screening, BI or follow-up falls inside the
    ''' audit period. Each section selects the patient's codes of one group sorted by StartDate,
    ''' skips dates before ContractStart and repeats of the date just seen, and collects child
    ''' nodes. It attaches a single node directly and groups several under a parent node. Side
    ''' effects are counters in counts, several PatientRow columns, a claim for a passing BI, and
    ''' the patient's node stored in nodes.
    ''' </summary>
    Protected Overrides Function AuditPatient(ByVal pInfo As JaltaDor.TreeInfo, ByVal StartDate As Date, ByVal Trigger As String, ByVal PatientRow As System.Data.DataRow) As Boolean

        ' Only the screening, BI and follow-up sections set this to True, so a patient whose only
        ' in-period code is an other-agency BI is not included and gets no node or claim.
        Dim Included As Boolean = False 'used to indicate if a patient requires to be included in the totals of the audit report

        Dim PatientNode As New TreeNode
        PatientNode.Text = pInfo.NodeText(#12:00:00 AM#, "")
        PatientNode.ForeColor = Color.BlueViolet

        'create a reference to the BIcounts class that can be refered to as counts, this is so vb.net doesn't throw 40 billion warnings
        MyBase.counts = counts

        ' Force-claiming starts off and is switched on near the end only when the last BI
        ' processed failed the 12-month rule.
        pInfo.AllowDebug = True
        pInfo.AllowForceClaim = False

        PatientNode.Tag = pInfo

        Dim Results() As DataRow
        Dim PatientReadcodes As DataTable = Me.GetPatientsReadcodes(pInfo.PatientKey)

        'we only want to count patients screened once, keep track of these variables with a flag
        Dim PreviousDate As New Date
        ' PatientScreened counts the patient once, after the loop, however many screenings they
        ' had, and only the practice's own screening codes set it. PreviousDate is reset before
        ' each later section so the same-day check never compares codes from different groups.
        Dim PatientScreened As Boolean = False

#Region "Screening"
        Dim ScreenNodes As New Collection(Of TreeNode) 'we hold the screening nodes in this first to form a sub-node if more than 1 screening is found
        ' Per-tool flags let each tool counter rise at most once per patient. Two FAST screenings
        ' add 1 to ScreenedWithFAST, while one FAST and one 5 Shot screening add 1 to each, which
        ' is why tool totals can exceed PatientsScreened.
        Dim ScreenedWithFAST As Boolean = False
        Dim ScreenedWith5Shot As Boolean = False
        Dim ScreenedWithOther As Boolean = False
        Dim ScreenedByOtherAgency As Boolean = False
        Dim dateScreened As New Date

        ' Ascending StartDate order puts all same-day rows next to each other, so comparing with
        ' PreviousDate alone is enough to skip repeats of a date.
        Results = PatientReadcodes.Select(readcodes.GetWhere("Screening"), "StartDate")

        For Each row As DataRow In Results
            Dim DateRead As Date = CDate(row.Item("StartDate")).Date


            ' A code counts here only when it is dated on or after ContractStart, is not on the
            ' same day as the previous row, and falls within AuditStart to AuditEnd inclusive. All
            ' of these compare the date part only, since the time was stripped above.
            If DateRead >= ContractStart And DateRead <> PreviousDate Then

                'We can include the patients for financial distribution if the screen took place within the payment period
                If DateRead >= SVToolMain.AuditStart And DateRead <= SVToolMain.AuditEnd Then

                    ' Like the other date variables here, dateScreened starts as New Date, the
                    ' same value as the literal #12:00:00 AM#, which serves as "not yet set". Rows
                    ' arrive in ascending order, so only the earliest in-period screening date is
                    ' kept.
                    If dateScreened = #12:00:00 AM# Then dateScreened = DateRead

                    'determine which read code we are dealing with
                    Dim ScreenedWith As String
                    ' Rows whose ReadCode contains "9O..." are screenings by another agency. They
                    ' raise ScreenedOtherAgency once per patient but leave PatientScreened false,
                    ' so they do not add to the practice's screened total.
                    If row.Item("ReadCode").Contains("9O...") Then
                        ScreenedWith = "other agency"
                        If Not ScreenedByOtherAgency Then counts.ScreenedOtherAgency.Incriment(1)
                        ScreenedByOtherAgency = True
                    Else

                        ' The tool is read from the lower-cased free-text Value, testing "fast"
                        ' before "shot". "5 Shot" gives 5 Shot and "FAST" gives FAST, a value
                        ' containing both words counts as FAST, and anything else, including an
                        ' empty value, counts as another tool.
                        PatientScreened = True '  we now know this patient was screened, so add them to our count

                        'I would like to be able to tell which questionaire was used by value
                        If row.Item("Value").ToString.ToLower.Contains("fast") Then
                            ScreenedWith = "FAST questionnaire"
                            If Not ScreenedWithFAST Then counts.ScreenedWithFAST.Incriment(1)
                            ScreenedWithFAST = True
                        ElseIf row.Item("Value").ToString.ToLower.Contains("shot") Then
                            ScreenedWith = "5 Shot questionnaire"
                            If Not ScreenedWith5Shot Then counts.ScreenedWith5Shot.Incriment(1)
                            ScreenedWith5Shot = True
                        Else
                            ScreenedWith = "other screening tool"
                            If Not ScreenedWithOther Then counts.ScreenedWithOther.Incriment(1)
                            ScreenedWithOther = True
                        End If


                    End If

                    ' Any in-period screening, own or other agency, includes the patient even
                    ' without a BI. If such a patient has no BI result, LocalNodes files them with
                    ' the screening-only group.
                    Included = True

                    Dim ScreenNode As New TreeNode


                    Dim Info As JaltaDor.TreeInfo = pInfo.Clone

                    ScreenNode.Tag = Info
                    Info.ToolTipTitle = "Alcohol Consumption Screening"
                    Info.ToolTipText = "Read code: " & row!ReadCode 'showing the readcode in tooltip helps distinguish between different screening tools for the patient


                    ScreenNode.Text = DateRead.ToString("dd/MM/yyyy") & " Alcohol consumption screening with " & ScreenedWith
                    ScreenNode.ForeColor = Color.DarkGray

                    ScreenNodes.Add(ScreenNode)

                End If
            End If
            PreviousDate = DateRead
        Next

        ' One screening node goes straight under the patient. Two or more go under a grouping node
        ' that addNode creates with PatientNode as its parent.
        If ScreenNodes.Count = 1 Then
            PatientNode.Nodes.Add(ScreenNodes.Item(0))
        ElseIf ScreenNodes.Count > 1 Then
            Dim SubNode As TreeNode = addNode(PatientNode, TreeIcon.Symbol, "Alcohol Consumption Screening", "Expand for a list of all alcohol consumption screenings", "Alcohol Consumption Screening", Color.DarkGray, Nothing)
            For Each node As TreeNode In ScreenNodes
                SubNode.Nodes.Add(node)
            Next
        End If

        ' Counted once per patient here, after the loop, rather than once per screening.
        If PatientScreened Then counts.PatientsScreened.Incriment(1)


#End Region

#Region "Brief Interventions provided by other agency"
        ' Other-agency BIs are only reported. Every in-period dated code raises BIOtherAgency, so
        ' this figure counts records rather than patients, and nothing in this section sets
        ' Included or affects the BI claim.
        Dim BIOtherNodes As New Collection(Of TreeNode)

        Dim BIOtherAgency As Boolean = False
        Dim dateBIOtherAgency As New Date
        PreviousDate = New Date

        Results = PatientReadcodes.Select(readcodes.GetWhere("BIOther"), "StartDate")

        For Each row As DataRow In Results
            Dim DateRead As Date = CDate(row.Item("StartDate")).Date

            If DateRead >= ContractStart And DateRead <> PreviousDate Then

                'We can include the patients for financial distribution if the BI took place within the payment period
                If DateRead >= SVToolMain.AuditStart And DateRead <= SVToolMain.AuditEnd Then

                    If dateBIOtherAgency = #12:00:00 AM# Then dateBIOtherAgency = DateRead
                    counts.BIOtherAgency.Incriment(1)
                    BIOtherAgency = True

                    Dim BIOtherNode As New TreeNode
                    Dim Info As JaltaDor.TreeInfo = pInfo.Clone

                    BIOtherNode.Tag = Info
                    Info.ToolTipTitle = "Alcohol Brief Intervention"
                    Info.ToolTipText = "Read code: " & row!ReadCode

                    BIOtherNode.Text = DateRead.ToString("dd/MM/yyyy") & " BI provided by other agency"
                    BIOtherNode.ForeColor = Color.DarkGray

                    BIOtherNodes.Add(BIOtherNode)


                End If
            End If
            PreviousDate = DateRead
        Next

        If BIOtherNodes.Count = 1 Then
            PatientNode.Nodes.Add(BIOtherNodes.Item(0))
        ElseIf BIOtherNodes.Count > 1 Then
            Dim SubNode As TreeNode = addNode(PatientNode, TreeIcon.Symbol, "BI's provided by other agency", "Expand for a list of all BI's provided by other agency", "Alcohol Brief Interventions", Color.DarkGray, Nothing)
            For Each node As TreeNode In BIOtherNodes
                SubNode.Nodes.Add(node)
            Next
        End If

#End Region

#Region "Brief Intervention"
        ' BIYear collects every post-contract BI date, including those outside the audit period,
        ' so the 12-month check also sees BIs recorded before the period starts. The follow-up
        ' section sorts and reuses this list.
        Dim BIYear As New List(Of Date)

        Dim BIfound As Boolean = False
        Dim BIfail As Boolean = False
        PreviousDate = New Date
        Dim BIdate As New Date
        Dim ClaimDate As New Date
        Dim LastBIDate As New Date
        Dim BINodes As New Collection(Of TreeNode)

        Results = PatientReadcodes.Select(readcodes.GetWhere("BI"), "StartDate")

        For Each row As DataRow In Results
            Dim DateRead As Date = CDate(row.Item("StartDate")).Date

            If DateRead >= ContractStart And DateRead <> PreviousDate Then

                ' ClaimDate starts at the first post-contract BI and moves to each BI that passes,
                ' so it marks the start of the current 12-month claim window.
                If ClaimDate = #12:00:00 AM# Then ClaimDate = DateRead

                'We can include the patients for financial distribution if the BI took place within the payment period
                If DateRead >= SVToolMain.AuditStart And DateRead <= SVToolMain.AuditEnd Then
                    ' A BI inside the audit period includes the patient even if it fails the
                    ' 12-month rule.
                    Included = True
                End If

                'we are indicating two criteria. One taken from 2004-2005 contract
                'that allows a brief intervention to be claimed if a follow up is carried out.
                'Followups are checked later and the BI added
                Dim bilastyear As Date = New Date
                ' Finds the latest earlier BI within the year before this one. BIYear holds only
                ' earlier dates because the current one is added after this check, and with
                ' ascending order the last match wins.
                For Each prevBI As Date In BIYear
                    If prevBI > DateRead.AddYears(-1) And prevBI <= DateRead Then
                        bilastyear = prevBI
                    End If
                Next
                Dim BINode1 As New TreeNode(DateRead.ToString("dd/MM/yyyy") & " Alcohol Brief Intervention")
                Dim Info As JaltaDor.TreeInfo = pInfo.Clone
                Info.ToolTipTitle = "Alcohol Brief Intervention"

                BINode1.Tag = Info
                'At least a year, or the audit date has passed (first intervention)
                If bilastyear = #12:00:00 AM# Or DateRead >= ClaimDate.AddYears(1) Then

                    ' A BI passes when no BI falls in the previous year, or when it is at least a
                    ' year after the last passing BI even with a failed one in between. With BIs
                    ' on days 0, 200 and 400: day 0 passes and sets ClaimDate. Day 200 fails
                    ' because day 0 is within a year and the anniversary is not reached. Day 400
                    ' finds day 200 within a year but is past day 0 plus one year, so it passes
                    ' and becomes the new ClaimDate.
                    BINode1.ImageIndex = TreeIcon.Rectangle
                    BINode1.SelectedImageIndex = TreeIcon.Rectangle
                    BINode1.ForeColor = Color.DarkGreen
                    Info.ToolTipText = "Read code: " & row!ReadCode
                    BIfound = True
                    BIfail = False
                    ClaimDate = DateRead

                Else
                    ' Failed BIs are still listed, in red, with the date of the BI that blocked
                    ' them.
                    BINode1.ImageIndex = TreeIcon.Cross
                    BINode1.SelectedImageIndex = TreeIcon.Cross
                    BINode1.ForeColor = Color.Red
                    Info.ToolTipText = "A previous brief intervention was recorded on " & bilastyear.ToString("dd/MM/yyyy") & vbNewLine & _
                    "Only one brief intervention claim per patient per 12 months" & vbNewLine & "Read code: " & row!ReadCode
                    BIfound = False
                    BIfail = True

                End If
                ' BIfound and BIfail are overwritten on each BI, so after the loop they describe
                ' only the last post-contract BI. LastBIDate and BIdate likewise end on that BI's
                ' date.
                BINodes.Add(BINode1)
                LastBIDate = DateRead
                BIdate = DateRead
                BIYear.Add(DateRead)


            End If
            PreviousDate = DateRead
        Next

        ' A pass only stands if that last BI lies in the audit period. BIfail is left alone, so a
        ' failed BI before the period can still produce a Fail below for a patient included by
        ' other codes.
        If LastBIDate < SVToolMain.AuditStart Or LastBIDate > SVToolMain.AuditEnd Then BIfound = False


        ' BI nodes are attached, and PatientsProvidedBI is raised once, only when the last BI is
        ' in the audit period; otherwise the patient's BI history does not appear in the tree.
        If BINodes.Count = 1 And LastBIDate >= SVToolMain.AuditStart And LastBIDate <= SVToolMain.AuditEnd Then
            counts.PatientsProvidedBI.Incriment(1)
            PatientNode.Nodes.Add(BINodes.Item(0))
        ElseIf BINodes.Count > 1 And LastBIDate >= SVToolMain.AuditStart And LastBIDate <= SVToolMain.AuditEnd Then
            counts.PatientsProvidedBI.Incriment(1)
            Dim BINodeForeColor As Color = Color.Red
            Dim BIImage As Integer = TreeIcon.Cross

            Dim NodeName = "Alcohol Brief Intervention"

            ' The grouping node puts the last BI's date in its text. It shows green with the pass
            ' icon when that BI passed, and red with a cross otherwise.
            If LastBIDate >= SVToolMain.AuditStart And LastBIDate <= SVToolMain.AuditEnd Then
                If BIfound Then
                    BINodeForeColor = Color.DarkGreen
                    BIImage = TreeIcon.Rectangle
                End If

                NodeName = LastBIDate.ToString("dd/MM/yyyy") & " - Alcohol Brief Intervention"
            Else
                NodeName = BINodes(0).Text
            End If

            Dim SubNode As TreeNode = addNode(PatientNode, BIImage, NodeName, "Expand for a list of all brief interventions recorded during the audit period", "Alcohol Brief Interventions", BINodeForeColor, Nothing)
            For Each node As TreeNode In BINodes
                SubNode.Nodes.Add(node)
            Next
        End If

        ' The BI column needs both a result and an included patient. A pass gives Pass and a BI
        ' claim count; otherwise a failed last BI gives Fail, and anything else gives "-".
        If BIfound And Included Then
            PatientRow("BI") = "Pass"
            counts.BI_Claims.Incriment(1)

        ElseIf BIfail And Included Then
            PatientRow("BI") = "Fail"
            counts.BI_Fails.Incriment(1)

        Else
            PatientRow("BI") = "-"
        End If

#End Region

#Region "Followup"
        ' Sorting BIYear newest first with CompareDatesDesc lets the loop below stop at the first
        ' match, so it takes the most recent BI in the year before each follow-up.
        BIYear.Sort(New CompareDatesDesc)
        ' FUYear keeps insertion order, which is ascending StartDate, so its loop stops at the
        ' earliest earlier follow-up inside the year.
        Dim FUYear As New Collection(Of Date)
        Dim FUfound As Boolean = False
        Dim FUfail As Boolean = False
        Dim lastFollowUp As New Date
        Dim lastBI As New Date
        Dim FUNodes As New Collection(Of TreeNode)
        PreviousDate = New Date

        Results = PatientReadcodes.Select(readcodes.GetWhere("Follow Up"), "StartDate")

        For Each row As DataRow In Results
            Dim DateRead As Date = CDate(row.Item("StartDate")).Date

            If DateRead >= ContractStart And DateRead <> PreviousDate Then

                'We can include the patients for financial distribution if the follow up took place within the payment period
                If DateRead >= SVToolMain.AuditStart And DateRead <= SVToolMain.AuditEnd Then
                    ' An in-period follow-up includes the patient whatever its result.
                    Included = True
                    Dim previousbi As Date = New Date

                    ' The window runs from one year before up to, but not including, the follow-up
                    ' date, so a BI on the same day as the follow-up does not support it.
                    For Each pBI As Date In BIYear
                        If pBI >= DateRead.AddYears(-1) And pBI < DateRead Then
                            previousbi = pBI
                            Exit For
                        End If
                    Next
                    Dim followups As Date = New Date

                    ' Checked only against follow-ups recorded before this one; the current date
                    ' is added to FUYear after the node is built.
                    For Each pFU As Date In FUYear
                        If pFU > DateRead.AddYears(-1) And pFU <= DateRead Then
                            followups = pFU
                            Exit For
                        End If
                    Next
                    'create a node for the followup
                    Dim FUNode1 As New TreeNode(DateRead.ToString("dd/MM/yyyy") & " Follow-Up")

                    Dim FUInfo As JaltaDor.TreeInfo = pInfo.Clone
                    FUInfo.ToolTipTitle = "Follow-Up"
                    FUNode1.Tag = FUInfo

                    ' An earlier follow-up within a year fails this one; otherwise a BI in the
                    ' year before passes it; with neither, it fails. With a BI on day 0 and
                    ' follow-ups on days 30 and 100: day 30 passes, and day 100 fails because day
                    ' 30 is within its year. Every follow-up node looks the same; only FUfound and
                    ' FUfail record the outcome.
                    If followups = #12:00:00 AM# Then
                        If previousbi = #12:00:00 AM# Then
                            'if the patient has not been followed up in the last 12 months and has
                            'never had a BI then follow up invalid
                            'Follow ups where no previous BI was recorded cannot be claimed for at all
                            FUNode1.ImageIndex = TreeIcon.Dash
                            FUNode1.SelectedImageIndex = TreeIcon.Dash
                            FUNode1.ForeColor = Color.DarkGray
                            FUfail = True
                        Else
                            FUNode1.ImageIndex = TreeIcon.Dash
                            FUNode1.SelectedImageIndex = TreeIcon.Dash
                            FUNode1.ForeColor = Color.DarkGray
                            FUfound = True

                            lastBI = DateRead

                        End If


                    Else
                        'PREVIOUSLY CLAIMED FOLLOWUP WITHIN PAST YEAR
                        FUNode1.ImageIndex = TreeIcon.Dash
                        FUNode1.SelectedImageIndex = TreeIcon.Dash
                        FUNode1.ForeColor = Color.DarkGray
                        FUfail = True
                    End If
                    FUNodes.Add(FUNode1)

                End If
                ' These two updates sit outside the audit-period test. Follow-ups before the
                ' period therefore still block later ones within a year and still count toward the
                ' follow-up requirement checked below.
                lastFollowUp = DateRead
                FUYear.Add(DateRead)
            End If
            PreviousDate = DateRead
        Next

        ' PatientsProvidedFU rises once per patient with at least one in-period follow-up, not
        ' once per follow-up.
        If FUNodes.Count = 1 Then
            counts.PatientsProvidedFU.Incriment(1)
            PatientNode.Nodes.Add(FUNodes.Item(0))
        ElseIf FUNodes.Count > 1 Then
            counts.PatientsProvidedFU.Incriment(1)
            Dim SubNode As TreeNode = addNode(PatientNode, TreeIcon.Symbol, "Follow-Ups", "Expand for a list of all follow-ups recorded during the audit period", "Follow-Up", Color.DarkGray, Nothing)
            For Each node As TreeNode In FUNodes
                SubNode.Nodes.Add(node)
            Next
        End If


#End Region

        'is the patient in the list to wait for a follow up?
        If BIdate <> #12:00:00 AM# Then
            ' The last post-contract BI, in any period, sets LastBIDate. A follow-up is still
            ' required when none is recorded or the latest is on or before that BI, so a follow-up
            ' on the same day as the BI leaves RequiresFollowUp True.
            PatientRow("LastBIDate") = BIdate

            'requires a follow up if no follow up found, or follow up recorded in the past but before the last brief intervention
            'yes - i know we don't use the follow up cliams anymore, but i am being backwards compatible
            If lastFollowUp = #12:00:00 AM# Or (lastFollowUp <> #12:00:00 AM# And lastFollowUp <= BIdate) Then

                PatientRow("RequiresFollowUp") = True


                'Is client willing to be contacted for follow up tracking?
                Results = PatientReadcodes.Select(readcodes.GetWhere("Consent"), "StartDate DESC")

                ' Consent only counts when recorded on the same day as that last BI. When no
                ' consent row matches, the ConsentToFollowUp column is not written here.
                For Each row As DataRow In Results
                    Dim DateRead As Date = CDate(row.Item("StartDate")).Date

                    If DateRead = BIdate Then
                        PatientRow("ConsentToFollowUp") = True
                        Exit For 'and if the patient gave consent to contact, it doesn't matter if they ever refused to give consent, they are contactable
                    End If

                Next
            End If

        End If

        ' Written for every audited patient; LocalNodes selects only rows where this is True.
        PatientRow("Included") = Included

        'To assist in reporting the overall figures
        If BIfound Then counts.pass.Incriment(1) Else If BIfail Then counts.fail.Incriment(1)
        ' On the line above, counts.fail is not tied to Included, unlike BI_Fails, and counts.pass
        ' is the figure later passed to AddToFinancial. A failed last BI also allows a force claim
        ' through pInfo.
        If BIfail Then pInfo.AllowForceClaim = True


        ' Only included patients get a FollowUp result, a claim and a stored tree node. For other
        ' patients the node built above is discarded and NodeID is not set.
        If Included Then
            Dim iconIndex As Integer = TreeIcon.Symbol

            ' Pass wins when a patient has both a passing and a failing follow-up.
            If FUfound Then
                PatientRow("FollowUp") = "Pass"
                counts.FollowUp_Claims.Incriment(1)
            ElseIf FUfail Then
                PatientRow("FollowUp") = "Fail"
                counts.FollowUp_Fails.Incriment(1)
            Else
                PatientRow("FollowUp") = "-"
            End If

            ' One claim per passing patient, at PaymentBI and dated at the last BI.
            If BIfound Then AddClaim(PatientRow, LastBIDate, "Brief Intervention", PaymentBI, 0, 0)


            ' VB binds the statement after the colon to the innermost Else, so ScreeningOnly is
            ' set True only when there is neither a BI pass nor a BI fail. LocalNodes uses that
            ' flag to place the node in the screening-only group.
            If BIfound Then iconIndex = TreeIcon.Rectangle Else If BIfail Then iconIndex = TreeIcon.Cross Else iconIndex = TreeIcon.Dash : PatientRow.Item("ScreeningOnly") = True
            PatientNode.ImageIndex = iconIndex
            PatientNode.SelectedImageIndex = iconIndex


            ' The id returned by nodes.addNode is stored so LocalNodes can fetch this node again
            ' after all patients are audited.
            PatientRow("NodeID") = nodes.addNode(PatientNode)


        End If

        Return Included

    End Function

    ''' <summary>
    ''' Writes the summary sections from the shared counters, then the income figure and the icon
    ''' legend, and posts the figures to the financial data. Income is PaymentBI times BI_Claims, so
    ''' 12 claims give 12 × 30 = 360.
    ''' </summary>
    Protected Overrides Sub CompleteAudit()

        output.AddSummary("Screening")
        output.AddSummary("Number of patients screened", counts.PatientsScreened.Value)
        output.AddSummary("Number of screenings using FAST questionnaire", counts.ScreenedWithFAST.Value)
        output.AddSummary("Number of screenings using 5 Shot questionnaire", counts.ScreenedWith5Shot.Value)
        output.AddSummary("Number of screenings using other screening tool", counts.ScreenedWithOther.Value)
        output.AddSummary("Number of screenings by other agency", counts.ScreenedOtherAgency.Value)

        output.AddSummary("Brief Intervention")
        output.AddSummary("Number of claims", counts.BI_Claims.Value)
        ' The fails line appears only when at least one BI failed.
        If counts.BI_Fails.Value > 0 Then output.AddSummary("Number of fails", counts.BI_Fails.Value)

        output.AddSummary("Number of BI's provided by other agency", counts.BIOtherAgency.Value)

        output.AddSummary("Follow-Up")
        output.AddSummary("Number of patients provided with a follow-up", counts.PatientsProvidedFU.Value)

        output.AddMoney("Income currently available for Brief Interventions", CDbl(PaymentBI * counts.BI_Claims.Value))

        output.AddIcon(TreeIcon.Rectangle, "Passing", "")
        output.AddIcon(TreeIcon.Cross, "Failing", "")
        output.AddIcon(TreeIcon.Dash, "No claim during audit period", "")
        output.AddIcon(TreeIcon.Symbol, "The left icon represents brief intervention" & vbNewLine & "The right icon represents follow-up", "")
        ' Posts counts.pass together with BudgetValue and the same claims-times-payment figure
        ' shown as income above.
        AddToFinancial(_MainDataSet, ServiceName, counts.pass.Value, BudgetValue, counts.BI_Claims.Value * PaymentBI)

    End Sub

    ''' <summary>
    ''' Files the stored patient nodes into two top-level groups, in surname, forename and
    ''' birth-date order: patients flagged ScreeningOnly go under one group and all others under
    ''' "Brief Interventions". It relies on AuditPatient having set NodeID and ScreeningOnly for
    ''' every included row.
    ''' </summary>
    Protected Overrides Sub LocalNodes()

        Dim BIFollowUpOnly As New TreeNode("Brief Interventions")
        Dim ScreeningOnly As New TreeNode("Screening Only and Follow-ups")

        Dim Results() As DataRow
        Dim tempNode As TreeNode

        Results = _AuditTable.Select("Included = True AND Enabled = True", "Surname, Forename, DateOfBirth")

        For Each row As DataRow In Results
            tempNode = nodes.getNode(CInt(row("NodeID")))
            tempNode.Collapse()
            If CBool(row.Item("ScreeningOnly")) Then
                ScreeningOnly.Nodes.Add(tempNode)
            Else
                BIFollowUpOnly.Nodes.Add(tempNode)
            End If
        Next row

        ' Patient nodes are collapsed as they are filed and only the BI group is expanded, so the
        ' tree opens at the patient level.
        BIFollowUpOnly.Expand()

        ' A group with no patients is not added to the tree.
        If BIFollowUpOnly.Nodes.Count > 0 Then AddTreeNode(BIFollowUpOnly)
        If ScreeningOnly.Nodes.Count > 0 Then AddTreeNode(ScreeningOnly)
    End Sub

#Region "Reporting"

    ''' <summary>
    ''' Opens the payment report over the whole _AuditTable, passing the BI payment, practice
    ''' details and audit dates as report parameters.
    ''' </summary>
    Private Sub PaymentReport(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPayment.Click, MenuPayment.Click


        Dim reportDialog As New Reports

        reportDialog.Text = "TalriVik SV - Alcohol Brief Interventions Payment Report"
        Dim PaymentReport As New lo_Alcohol_Payment_New
        reportDialog.CrystalReportViewer1.ReportSource = PaymentReport
        PaymentReport.SetDataSource(_AuditTable)
        PaymentReport.ParameterFields("BIPayment").CurrentValues.AddValue(PaymentBI)
        PaymentReport.ParameterFields("PracticeName").CurrentValues.AddValue(SVToolMain.PracticeName)
        PaymentReport.ParameterFields("PracticeCode").CurrentValues.AddValue(SVToolMain.PracticeCode)
        PaymentReport.ParameterFields("AuditStart").CurrentValues.AddValue(SVToolMain.AuditStart)
        PaymentReport.ParameterFields("AuditEnd").CurrentValues.AddValue(SVToolMain.AuditEnd)

        ' MonthlyAudit is True only for a submission audit that is not the year-end audit.
        If SVToolMain.submissionAudit And Not SVToolMain.YearEndAudit Then
            PaymentReport.ParameterFields("MonthlyAudit").CurrentValues.AddValue(True)
        Else
            PaymentReport.ParameterFields("MonthlyAudit").CurrentValues.AddValue(False)
        End If
        reportDialog.Show()

    End Sub

    ''' <summary>
    ''' Asks which follow-up group to list and applies the chosen option's formula as the report's
    ''' record selection. The formulas use the RequiresFollowUp and ConsentToFollowUp columns that
    ''' AuditPatient writes, and cancelling the dialog shows no report.
    ''' </summary>
    Private Sub ReportFollowUps(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonFollowUps.Click, MenuFollowUps.Click

        Dim options As New ReportOptionsDialog("")
        options.AddOption("Include all patients who are awaiting a follow-up", "{AlcoholPatients.RequiresFollowUp}")
        options.AddOption("Include patients who are awaiting a follow-up and consented to be contacted", "{AlcoholPatients.RequiresFollowUp} AND {AlcoholPatients.ConsentToFollowUp}")
        options.AddOption("Include patients who are awaiting a follow-up and did not consent to be contacted", "{AlcoholPatients.RequiresFollowUp} AND NOT {AlcoholPatients.ConsentToFollowUp}")

        If options.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim ReportingDialog As New Reports
            ReportingDialog.Text = "TalriVik SV - Alcohol Brief Intervention Follow-Ups"
            Dim FUReport As New lo_Alcohol_Follow_Ups_New
            ReportingDialog.CrystalReportViewer1.ReportSource = FUReport
            FUReport.SetDataSource(_AuditTable)
            FUReport.ParameterFields("PracticeName").CurrentValues.AddValue(SVToolMain.PracticeName)
            FUReport.ParameterFields("PracticeCode").CurrentValues.AddValue(SVToolMain.PracticeCode)
            FUReport.ParameterFields("AuditStart").CurrentValues.AddValue(SVToolMain.AuditStart)
            FUReport.ParameterFields("AuditEnd").CurrentValues.AddValue(SVToolMain.AuditEnd)
            FUReport.RecordSelectionFormula = options.SelectedOption

            ReportingDialog.Show()

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds _AuditTable from the Triggers table, taking rows in surname, forename and date
    ''' order. Each trigger row dated on or after ContractStart is filled in. It is then added if
    ''' dated no later than AuditEnd and not deducted before AuditStart, or logged to _TriggerErrors
    ''' if dated after AuditEnd. Progress is reported as the percentage of trigger rows handled.
    ''' </summary>
    Protected Overrides Sub FillPatients()

        Dim triggers() As DataRow
        Dim proportion As Decimal = 0

        ' Clearing first means a re-run does not keep rows from an earlier fill.
        _AuditTable.Clear()


        'get a list of the readcodes found by the trigger
        triggers = _MainDataSet.Tables.Item("Triggers").Select(readcodes.GetTriggerWhere, "Surname ASC, Forename ASC, StartDate ASC")

        ' When no trigger rows match, the table stays empty and no progress is reported.
        If triggers.Length > 0 Then

            'How much is each row of readcodes worth in percentage terms
            Dim rowValue As Decimal = 100 / triggers.Length
            'to cope with progress bar we need to increment proportion by rowValue ever row but use an integer for the actual report
            proportion = 0
            'Each row through the results
            SVToolMain.SetStatusText(_ServiceName & ": Filling data table")
            ' rowValue is 100 divided by the row count and accumulates as a Decimal, rounding only
            ' when reported. With 8 rows the steps are 12.5, 25, 37.5 and so on, sent as CInt
            ' values 12, 25 and 38, because CInt rounds halves to the even integer. A final 100 is
            ' reported after the loop, and rows skipped for their date still advance the bar.
            For y As Integer = 0 To triggers.GetUpperBound(0)

                'need to assign the date to a datetime
                Dim DateRead As Date = CDate(triggers(y).Item("StartDate"))

                'first we can drop any with dates before the contract start date, or beyond a readcode date (well, which we can't check!)
                If DateRead.Date >= ContractStart Then

                    ' The row is filled here but only added to _AuditTable further down, so
                    ' dropped or logged rows never enter the table.
                    Dim row As DataRow = _AuditTable.NewRow

                    'Fixed list of items, as required for the data grid
                    row!PatientKey = triggers(y).Item("PatientKey")
                    row!CHINumber = triggers(y).Item("CHINumber")
                    row!Surname = triggers(y).Item("Surname")
                    row!Forename = triggers(y).Item("Forename")
                    row!DateOfBirth = triggers(y).Item("DateOfBirth")
                    row!SeenByClinicianCode = triggers(y).Item("SeenByClinicianCode")
                    row!Readcode = triggers(y).Item("Readcode")
                    row!EncounterKey = triggers(y).Item("EncounterKey")
                    row!StartDate = triggers(y).Item("StartDate")
                    row!DateRecorded = triggers(y).Item("DateRecorded")
                    row!Extension = triggers(y).Item("Extension")
                    row!Sex = triggers(y).Item("Sex")
                    row!RegisteredClinicianCode = triggers(y).Item("RegisteredClinicianCode")
                    ' A failed clinician lookup is ignored and leaves SeenByName unset, so one bad
                    ' clinician code does not stop the fill.
                    Try
                        row!SeenByName = SVToolMain.getClinician(_MainDataSet, CStr(triggers(y).Item("SeenByClinicianCode")))
                    Catch ex As Exception

                    End Try


                    'patient is only audited if they are inside the current audit period
                    If DateRead.Date <= SVToolMain.AuditEnd Then
                        ' A row is dropped only when IsDeducted is true and a DeductionDate before
                        ' AuditStart is recorded. A row with IsDeducted true but no deduction
                        ' date, or deducted on or after AuditStart, is kept.
                        Dim enabled As Boolean = CBool(triggers(y).Item("IsDeducted"))
                        Dim deductionDate As Date = #12:00:00 AM#
                        If Not IsDBNull(triggers(y).Item("DeductionDate")) Then
                            deductionDate = CDate(triggers(y).Item("DeductionDate"))
                        End If

                        'Patient not deducted or  deducted AFTER the audit period start date (or all dates if it covers a whole year)
                        'will be dropped if deducted during audit period as it is never possible to audit these patients
                        Dim dropped As Boolean = False
                        If enabled Then
                            If deductionDate = #12:00:00 AM# Then
                                'patient deduction not recorded- do we exclude the record??
                            ElseIf deductionDate < SVToolMain.AuditStart Then
                                'patient deducted before audit period - exclude the record
                                dropped = True
                            End If
                        End If

                        If Not dropped Then
                            'Add the relevent rows to the audit table
                            Try
                                ' Every exception from Rows.Add is reported as a duplicate entry
                                ' and the row is skipped; without an error tree the row is skipped
                                ' silently.
                                _AuditTable.Rows.Add(row)
                            Catch ex As System.Exception
                                'a system exception catches the duplicate patient AND readcode AND date error as it might arise
                                If Not _TriggerErrors Is Nothing Then
                                    _TriggerErrors.Nodes.Add("Duplicate Entry for Patient: " & row.Item("Surname") & ", " & row.Item("Forename") & _
                                    ", DOB: " & Format(row.Item("DateOfBirth"), "dd/MM/yyyy") & "; Readcode: " & row.Item("Readcode") & "(" & Format(row.Item("StartDate"), "dd/MM/yyyy") & ")")
                                End If
                            End Try
                        End If

                    Else
                        ' Rows dated after AuditEnd are never added. When the error tree exists
                        ' they are listed with their start date, recorded date and code.
                        If Not _TriggerErrors Is Nothing Then
                            Dim newNode As New TreeNode

                            newNode.Text = "ReadCode dated after date recorded: " & row.Item("Surname") & ", " & row.Item("Forename") & ", DOB: " & Format(row.Item("DateOfBirth"), "dd/MM/yyyy")
                            newNode.ToolTipText = "Date: " & Format(row.Item("StartDate"), "dd/MM/yyyy") & vbNewLine & _
                            "Date Recorded: " & Format(row.Item("DateRecorded"), "dd/MM/yyyy") & vbNewLine & _
                            "Readcode: " & row.Item("Readcode")
                            _TriggerErrors.Nodes.Add(newNode)
                        End If

                    End If

                End If

                proportion = proportion + rowValue

                _MainWorker.ReportProgress(CInt(proportion))

                'now on to the next row of results

            Next

            _MainWorker.ReportProgress(100)
            SVToolMain.SetStatusText("Filling " & _ServiceName & " data table (complete)")

        End If

    End Sub

#Region "Debugging"

    ''' <summary>
    ''' For each audit row of the patient, builds a debug entry that explains the screening and BI
    ''' verdicts code by code, then calls the base implementation once at the end.
    ''' </summary>
    Public Overrides Sub DebugPatient(ByVal PatientKey As String)

        Dim Results() As DataRow
        Results = _AuditTable.Select("PatientKey = '" & PatientKey & "'", "")

        If Results.Length > 0 Then

            Dim PatientReadcodes As DataTable = Me.GetPatientsReadcodes(PatientKey)
            Dim CodeResults() As DataRow

            For Each rw As DataRow In Results

                Dim ReadCodeDate As Date = CDate(rw!StartDate)

                ' Adds one debug entry per trigger row, keyed by patient, date and code, each with
                ' its own Screening and Brief Intervention criteria.
                Dim debugEntry As ServiceDebug.DebugPatient = e_PatientDebug.addPatient(PatientKey, ReadCodeDate.Date, rw.Item("ReadCode"))

                Dim screening As ServiceDebug.debugCriteria = debugEntry.newCriteria("Screening", readcodes.GetWhere("Screening"))

                CodeResults = PatientReadcodes.Select(readcodes.GetWhere("Screening"), "StartDate")
                Dim PreviousDate As New Date

                For Each row As DataRow In CodeResults

                    Dim reason As String = ""
                    Dim rowDate As Date = CDate(row!StartDate).Date

                    ' Checks run in order: same date as the previous row, then contract start,
                    ' then audit period, and the first that applies gives the reason. The
                    ' criterion passes as soon as any screening falls in the period. PreviousDate
                    ' moves on with every row, so every repeated date is marked duplicate.
                    If rowDate = PreviousDate Then
                        reason = "Duplicate entry"
                    ElseIf rowDate >= ContractStart Then

                        'We can include the patients for financial distribution if the screen took place within the payment period
                        If rowDate >= SVToolMain.AuditStart And rowDate <= SVToolMain.AuditEnd Then


                            'Any Screenings informing the audit? Determine which read code we are dealing with
                            Dim ScreenedWith As String
                            ' The tool comes from Value using the same "fast"-then-"shot" test;
                            ' the read code itself is not examined here.
                            If row.Item("Value").ToString.ToLower.Contains("fast") Then
                                ScreenedWith = "FAST questionnaire"
                            ElseIf row.Item("Value").ToString.ToLower.Contains("shot") Then
                                ScreenedWith = "5 Shot questionnaire"
                            Else
                                ScreenedWith = "other screening tool"
                            End If
                            reason = "Included: Screening recorded during audit period - " & ScreenedWith
                            screening.passed = True
                        Else
                            reason = "Screening recorded outwith audit period"
                        End If
                    Else
                        reason = "Recorded before contract started, only entries recorded after " & ContractStart.ToString("dd/MM/yyyy") & " are accepted"
                    End If

                    screening.addEvent(row.Item("ReadCode"), rowDate, row.Item("Value"), row.Item("Source"), reason)
                    PreviousDate = rowDate
                Next


                'Is the BI date 1 year + since the previous brief intervention date
                Dim BIYear As New List(Of Date)
                PreviousDate = New Date
                Dim FUNodes As New Collection(Of TreeNode)

                'Debug the original BI readcodes
                Dim BICriteria As ServiceDebug.debugCriteria = debugEntry.newCriteria("Brief Intervention", readcodes.GetWhere("BI"))

                CodeResults = PatientReadcodes.Select(readcodes.GetWhere("BI"), "StartDate")

                For Each row As DataRow In CodeResults

                    Dim reason As String = ""
                    Dim rowDate As Date = CDate(row!StartDate).Date


                    If rowDate = PreviousDate Then

                        reason = "Duplicate"
                    ElseIf rowDate >= ContractStart Then
                        'We can include the patients for financial distribution if the BI took place within the payment period
                        If rowDate >= SVToolMain.AuditStart And rowDate <= SVToolMain.AuditEnd Then

                            Dim bilastyear As Date = New Date

                            ' An in-period BI passes only when no earlier post-contract BI lies in
                            ' the year before it, and the fail reason names the blocking date.
                            ' Every post-contract BI, in or out of the period, is added to BIYear
                            ' for later rows to check.
                            For Each prevBI As Date In BIYear
                                If prevBI > rowDate.AddYears(-1) And prevBI <= rowDate Then
                                    bilastyear = prevBI
                                End If
                            Next

                            If bilastyear = #12:00:00 AM# Then
                                reason = "Pass"
                                BICriteria.passed = True
                            Else
                                reason = "Failed: Previous brief intervention recorded on " & bilastyear.ToString("dd/MM/yyyy")
                            End If

                        Else
                            reason = "Brief intervention recorded outwith audit period"
                        End If
                        BIYear.Add(rowDate)

                    Else
                        reason = "Recorded before contract started, only entries recorded after " & ContractStart.ToString("dd/MM/yyyy") & " are accepted"
                    End If

                    PreviousDate = rowDate
                    BICriteria.addEvent(row.Item("ReadCode"), rowDate, "", row.Item("Source"), reason)
                Next

                BIYear.Sort(New CompareDatesDesc)

            Next

            ' Called once, after the entries for all of the patient's rows have been added.
            MyBase.DebugPatient(PatientKey)

        End If


    End Sub

#End Region

#Region "Summary"

    ''' <summary>
    ''' Builds a plain-text summary from the shared counters. The closing note appears when the
    ''' number of patients given an in-period BI differs from the number of BI claims.
    ''' </summary>
    Public Overrides ReadOnly Property Summary() As String
        Get
            Dim summaryText As String = ""
            summaryText = _
            "Alcohol Brief Interventions" & vbNewLine & vbNewLine & _
            "Screening" & vbNewLine & vbNewLine & _
            "Number of patients screened in practice: " & counts.PatientsScreened.Value & vbNewLine & _
            "Number of patients screened using FAST questionnaire: " & counts.ScreenedWithFAST.Value & vbNewLine & _
            "Number of patients screened with 5 shot questionnaire: " & counts.ScreenedWith5Shot.Value & vbNewLine & _
            "Number of patients screened using other screening tool: " & counts.ScreenedWithOther.Value & vbNewLine & _
            "Number of patients screened by other agency: " & counts.ScreenedOtherAgency.Value & vbNewLine & _
            "(Total number of screening tools used may be higher than number of patients screened if a patient was screened with more than 1 tool)" & vbNewLine & _
            "Brief Interventions" & vbNewLine & vbNewLine & _
            "Number of patients provided with a brief intervention: " & counts.PatientsProvidedBI.Value & vbNewLine & _
            "Number of brief intervention claims: " & counts.BI_Claims.Value
            If counts.PatientsProvidedBI.Value <> counts.BI_Claims.Value Then
                summaryText = summaryText & vbNewLine & "(Remaining patients were not eligable for a claim due to having been provided a previous brief intervention within the last year)"
            End If
            summaryText = summaryText & vbNewLine & "Number of BI's provided by other agency: " & counts.BIOtherAgency.Value
            Return summaryText
        End Get
    End Property

    ''' <summary>
    ''' Gives the same figures as Summary, one per line and in the same order, with an empty line
    ''' where Summary begins a new section.
    ''' </summary>
    Public Overrides ReadOnly Property SummaryData() As String
        Get
            Return counts.PatientsScreened.Value & vbNewLine & _
                    counts.ScreenedWithFAST.Value & vbNewLine & _
                    counts.ScreenedWith5Shot.Value & vbNewLine & _
                    counts.ScreenedWithOther.Value & vbNewLine & _
                    counts.ScreenedOtherAgency.Value & vbNewLine & vbNewLine & _
                    counts.PatientsProvidedBI.Value & vbNewLine & _
                    counts.BI_Claims.Value & vbNewLine & vbNewLine & _
                    counts.BIOtherAgency.Value
        End Get
    End Property

#End Region

#Region "Support"

    ''' <summary>
    ''' Payment per BI claim, used for each AddClaim, the income line and the financial posting.
    ''' </summary>
    Protected Const PaymentBI As Decimal = 30
    Protected Const PaymentFollowUp As Decimal = 20

    ''' <summary>
    ''' The counters for this service, created once per instance and shared with the base class
    ''' through MyBase.counts. AuditPatient raises them, and CompleteAudit, Summary and SummaryData
    ''' read them.
    ''' </summary>
    Protected Class BIcounts
        Inherits JaltaDor.EnhancedService.CountsClass
        Public Patients As CountItem = NewCount()
        Public PatientsProvidedBI As CountItem = NewCount()
        Public PatientsProvidedFU As CountItem = NewCount()
        Public PatientsScreened As CountItem = NewCount()
        Public ScreenedWithFAST As CountItem = NewCount()
        Public ScreenedWith5Shot As CountItem = NewCount()
        Public ScreenedWithOther As CountItem = NewCount()
        Public ScreenedOtherAgency As CountItem = NewCount()
        Public BI_Claims As CountItem = NewCount()
        Public BIOtherAgency As CountItem = NewCount()
        Public BI_Fails As CountItem = NewCount()
        Public FollowUp_Claims As CountItem = NewCount()
        Public FollowUp_Fails As CountItem = NewCount()

    End Class

    ' list is missing a func to sort descending
    'used in business logic above so no point changing above code in case i break smthg or delay audit
    'folowupBI looks for lastyear i.e. max 365 days earlier!
    Protected Class CompareDatesDesc
        Implements Generic.IComparer(Of Date)

        ''' <summary>
        ''' Orders dates newest first and places the default Date last. Sorting [d1, default, d2],
        ''' with d1 earlier than d2, gives [d2, d1, default]. Returning -1 when x is later puts x
        ''' first, which reverses the usual order.
        ''' </summary>
        Public Function Compare(ByVal x As Date, ByVal y As Date) As Integer Implements System.Collections.Generic.IComparer(Of Date).Compare

            If x = #12:00:00 AM# Then
                If y = #12:00:00 AM# Then
                    Return 0
                Else
                    Return 1
                End If
            Else
                If y = #12:00:00 AM# Then
                    Return -1
                ElseIf x > y Then
                    Return -1
                ElseIf x < y Then
                    Return 1
                Else
                    Return 0
                End If

            End If

        End Function
    End Class



#End Region


End Class
