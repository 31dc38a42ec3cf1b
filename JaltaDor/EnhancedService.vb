Imports System.ComponentModel

''' <summary>
''' Base of every enhanced service. The main window runs RunAudit on its worker thread: the
''' service fills its audit table from the fetched triggers, audits each patient, and completes
''' with its summary. After the run the window shows getTab with createNodes and renderOutput.
''' </summary>
Public MustInherit Class EnhancedService

    Protected _ServiceName As String
    Protected _AuditTable As DataTable
    ''' <summary>
    ''' RunAudit is the only place that sets _MainDataSet, _MainWorker and _Main. FillPatients,
    ''' AddClaim, GetPatientsReadcodes and getTab read them, so these need a run first.
    ''' </summary>
    Protected _MainDataSet As DataSet
    Protected _MainWorker As BackgroundWorker
    ''' <summary>
    ''' RunAudit replaces this node on each run. Subclasses hang error nodes under it, and
    ''' createNodes shows a copy of it after their own nodes.
    ''' </summary>
    Protected _TriggerErrors As TreeNode
    Protected _Main As SVToolMain

    ''' <summary>Code groups; the group "Trigger" selects the service's patients.</summary>
    Protected Friend readcodes As New readCodeList
    ''' <summary>BNF code groups of the scripts the service reads.</summary>
    Protected Friend scripts As New readCodeList
    ''' <summary>
    ''' counts, nodes and output are reset at the start of each RunAudit, so they only describe the
    ''' latest run.
    ''' </summary>
    Protected counts As New CountsClass
    Protected nodes As New NodeList
    Protected output As New OutputList
    ''' <summary>
    ''' RunAudit replaces this with a fresh ServiceDebug, so DebugPatient only shows what the latest
    ''' run collected.
    ''' </summary>
    Public e_PatientDebug As ServiceDebug

    Private _SettingsChkBox As CheckBox
    Private _RunButton As ToolStripMenuItem
    Private _RunMenu As ToolStripMenuItem
    Private _AuditComplete As Boolean
    Private _NoPatients As Boolean
    Private reportButtons As New List(Of Button)
    Private reportMenuItems As New List(Of ToolStripMenuItem)
    ''' <summary>
    ''' tree and summaryPanel exist only after getTab has run. createNodes, renderOutput and
    ''' AddTreeNode use them, so getTab has to come first.
    ''' </summary>
    Private tree As TreeView
    Private summaryPanel As FlowLayoutPanel

    ''' <summary>
    ''' Every new instance adds itself to the shared SVToolMain.EnhancedServices list, so
    ''' constructing a service is enough to register it. Its settings checkbox starts ticked.
    ''' </summary>
    Public Sub New(ByVal serviceName As String, ByVal auditTable As DataTable)
        _ServiceName = serviceName
        _AuditTable = auditTable
        _SettingsChkBox = New CheckBox With {.Text = serviceName, .Checked = True, .AutoSize = True}
        _RunButton = New ToolStripMenuItem("Run " & serviceName)
        _RunMenu = New ToolStripMenuItem(serviceName)
        e_PatientDebug = New ServiceDebug(serviceName)
        SVToolMain.EnhancedServices.Add(Me)
    End Sub

#Region "Properties"

    Public ReadOnly Property ServiceName() As String
        Get
            Return _ServiceName
        End Get
    End Property

    Public ReadOnly Property SettingsChkBox() As CheckBox
        Get
            Return _SettingsChkBox
        End Get
    End Property

    Public ReadOnly Property RunButton() As ToolStripMenuItem
        Get
            Return _RunButton
        End Get
    End Property

    Public ReadOnly Property RunMenu() As ToolStripMenuItem
        Get
            Return _RunMenu
        End Get
    End Property

    Public ReadOnly Property ServiceEnabled() As Boolean
        Get
            ' The service counts as enabled exactly while its settings checkbox is ticked.
            Return _SettingsChkBox.Checked
        End Get
    End Property

    ''' <summary>The budget typed for this service in the settings window (0 when none).</summary>
    Public ReadOnly Property BudgetValue() As Decimal
        Get
            ' Finds the ServiceControls entry with the same service name. Budget text "1500.50"
            ' gives 1500.50. Text such as "n/a", empty text, or no matching entry gives 0.
            For Each sc As ServiceControls In SVToolMain.availableServices
                If sc.serviceName = _ServiceName AndAlso IsNumeric(sc.budgetTxt.Text) Then Return CDec(sc.budgetTxt.Text)
            Next
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' AuditComplete is cleared when RunAudit starts and set only after CompleteAudit returns, so
    ''' it stays False if the run throws part way.
    ''' </summary>
    Public Property AuditComplete() As Boolean
        Get
            Return _AuditComplete
        End Get
        Set(ByVal value As Boolean)
            _AuditComplete = value
        End Set
    End Property

    ''' <summary>True when the last run included no patient.</summary>
    Public ReadOnly Property NoPatients() As Boolean
        Get
            Return _NoPatients
        End Get
    End Property

    Public ReadOnly Property TriggerErrors() As TreeNode
        Get
            Return _TriggerErrors
        End Get
    End Property

    ''' <summary>
    ''' Summary and SummaryData return an empty string unless a subclass overrides them.
    ''' </summary>
    Public Overridable ReadOnly Property Summary() As String
        Get
            Return ""
        End Get
    End Property

    Public Overridable ReadOnly Property SummaryData() As String
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Audit"

    ''' <summary>Runs the whole audit of this service; called on the main window's worker thread.</summary>
    Public Sub RunAudit(ByVal main As SVToolMain, ByVal worker As BackgroundWorker)
        ' The context fields are set first because FillPatients and AuditPatient reach the data
        ' set through _MainDataSet.
        _Main = main
        _MainDataSet = main.RcData
        _MainWorker = worker
        ' Each run starts from a fresh trigger-error node, zeroed counts, empty node and output
        ' lists and a new debug collector, so nothing carries over from an earlier run.
        _TriggerErrors = New TreeNode("Trigger errors: " & _ServiceName)
        _AuditComplete = False
        counts.Reset()
        nodes.Clear()
        output.Clear()
        e_PatientDebug = New ServiceDebug(_ServiceName)

        ' FillPatients rebuilds the audit table's rows, so it must run before the rows are read
        ' below.
        FillPatients()

        Dim included As Integer = 0
        ' Select() with no filter returns an array of the current rows, so the number of loop
        ' passes is fixed before any patient is audited.
        Dim rows() As DataRow = _AuditTable.Select()
        For i As Integer = 0 To rows.Length - 1
            Dim info As New TreeInfo(rows(i), _ServiceName)
            ' CDate needs a non-null StartDate in every audit row. AuditPatient returns True for
            ' an included patient, and that count decides NoPatients.
            If AuditPatient(info, CDate(rows(i)("StartDate")), rows(i)("Readcode").ToString, rows(i)) Then included += 1
            ' Progress is the share of rows done, as a whole percentage. With 3 rows it reports
            ' 33, 67 and 100, because CInt rounds 66.67 to 67.
            _MainWorker.ReportProgress(CInt(100 * (i + 1) / rows.Length))
        Next
        ' With an empty audit table the loop never runs, included stays 0, and NoPatients becomes
        ' True.
        _NoPatients = (included = 0)
        CompleteAudit()
        _AuditComplete = True
    End Sub

    ''' <summary>Default fill: one audit row per patient from the first of its trigger rows.</summary>
    Protected Overridable Sub FillPatients()
        ' The table is emptied first, so each run rebuilds it. Triggers are sorted by name and
        ' then start date, so the row kept for a patient is the trigger with the earliest start
        ' date.
        _AuditTable.Clear()
        For Each trigger As DataRow In _MainDataSet.Tables("Triggers").Select(readcodes.GetTriggerWhere, "Surname ASC, Forename ASC, StartDate ASC")
            ' Quotes in the key are doubled so the filter stays valid: key A'1 becomes 'A''1'. A
            ' patient already in the table is skipped, which drops that patient's later triggers.
            If _AuditTable.Select("PatientKey = '" & trigger("PatientKey").ToString.Replace("'", "''") & "'").Length = 0 Then
                _AuditTable.Rows.Add(NewAuditRow(trigger))
            End If
        Next
    End Sub

    ''' <summary>A new audit table row holding the trigger row's same-named columns.</summary>
    Protected Function NewAuditRow(ByVal trigger As DataRow) As DataRow
        ' Only columns that exist in both tables are copied, matched by name. The audit table's
        ' other columns keep their defaults for the subclass to fill.
        Dim row As DataRow = _AuditTable.NewRow
        For Each col As DataColumn In trigger.Table.Columns
            If _AuditTable.Columns.Contains(col.ColumnName) Then row(col.ColumnName) = trigger(col)
        Next
        Return row
    End Function

    ''' <summary>
    ''' Each service implements this to audit one patient row. It returns True when the patient
    ''' counts as included.
    ''' </summary>
    Protected MustOverride Function AuditPatient(ByVal pInfo As TreeInfo, ByVal StartDate As Date, ByVal Trigger As String, ByVal PatientRow As DataRow) As Boolean

    ''' <summary>
    ''' CompleteAudit runs once after all patients, still on the worker thread. The default does
    ''' nothing.
    ''' </summary>
    Protected Overridable Sub CompleteAudit()
    End Sub

    ''' <summary>
    ''' createNodes calls LocalNodes to put the service's nodes into the tree. The default adds
    ''' none.
    ''' </summary>
    Protected Overridable Sub LocalNodes()
    End Sub

    ''' <summary>Adds a claim for the patient of the row to the export tab's Claims table.</summary>
    Protected Sub AddClaim(ByVal row As DataRow, ByVal ClaimDate As Date, ByVal Service As String, ByVal Amount1 As Decimal, ByVal Amount2 As Decimal, ByVal Amount3 As Decimal)
        Dim claims As DataTable = _MainDataSet.Tables("Claims")
        ' Rows are added under a lock on the Claims table, so other code that locks the same table
        ' does not interleave with this add.
        SyncLock claims
            ' Values follow the Claims column order. TotalAmount is the sum of the three amounts,
            ' so 10, 5 and 2.50 give 17.50. Encounter takes the row's EncounterKey.
            claims.Rows.Add(row("Surname"), row("Forename"), Service, ClaimDate, row("CHINumber"), Amount1, Amount2, Amount3, _
                            Amount1 + Amount2 + Amount3, row("EncounterKey"), row("PatientKey"))
        End SyncLock
    End Sub

    ''' <summary>Adds the service's line to the financial summary behind the end-of-year report.</summary>
    Protected Sub AddToFinancial(ByVal ds As DataSet, ByVal Service As String, ByVal Passes As Integer, ByVal Budget As Decimal, ByVal Amount As Decimal)
        ' Values follow the Summary column order: Service, Passes, Budget, Amount. The data set is
        ' passed in rather than taken from _MainDataSet.
        ds.Tables("Summary").Rows.Add(Service, Passes, Budget, Amount)
    End Sub

    ''' <summary>The patient's criteria Read codes and scripts: ReadCode (the BNF code for a script), StartDate, Value and Source.</summary>
    Protected Function GetPatientsReadcodes(ByVal PatientKey As String) As DataTable
        ' Read codes and scripts are merged into one table, told apart by Source. For scripts,
        ' BNFCode fills ReadCode, DateIssued fills StartDate and DrugName fills Value.
        Dim result As New DataTable("PatientReadcodes")
        result.Columns.Add("ReadCode", GetType(String))
        result.Columns.Add("StartDate", GetType(Date))
        result.Columns.Add("Value", GetType(String))
        result.Columns.Add("Source", GetType(String))
        ' One filter serves both tables. Its quotes are doubled so that a key containing an
        ' apostrophe still forms a valid expression.
        Dim key As String = "PatientKey = '" & PatientKey.Replace("'", "''") & "'"
        For Each r As DataRow In _MainDataSet.Tables("Readcodes").Select(key)
            result.Rows.Add(r("Readcode"), r("StartDate"), r("Value"), "Read code")
        Next
        For Each r As DataRow In _MainDataSet.Tables("Scripts").Select(key)
            result.Rows.Add(r("BNFCode"), r("DateIssued"), r("DrugName"), "Script")
        Next
        Return result
    End Function

#End Region

#Region "Output"

    ''' <summary>Creates a node under parent; without a tag the tooltip goes on the node itself.</summary>
    Protected Function addNode(ByVal parent As TreeNode, ByVal icon As Integer, ByVal text As String, ByVal tooltip As String, ByVal title As String, ByVal colour As Color, ByVal tag As Object) As TreeNode
        ' The same icon index is used for the normal and the selected image. The tooltip is the
        ' title and tooltip on two lines, or the tooltip alone when the title is empty.
        Dim node As New TreeNode(text, icon, icon)
        node.ForeColor = colour
        node.ToolTipText = If(title = "", tooltip, title & vbNewLine & tooltip)
        node.Tag = tag
        parent.Nodes.Add(node)
        Return node
    End Function

    ''' <summary>
    ''' Needs getTab to have created the tree first.
    ''' </summary>
    Protected Sub AddTreeNode(ByVal node As TreeNode)
        tree.Nodes.Add(node)
    End Sub

    ''' <summary>Registers a report so the service's tab and the Reports menu offer it.</summary>
    Protected Sub AddReport(ByVal button As Button, ByVal menuItem As ToolStripMenuItem)
        ' Buttons and menu items are stored in parallel. getTab uses the buttons and
        ' AddReportToMenu uses the menu items, so reports must be added before those are called.
        reportButtons.Add(button)
        reportMenuItems.Add(menuItem)
    End Sub

    ''' <summary>The result tab: the tree of patients, the summary panel and the report buttons.</summary>
    Public Function getTab() As TabPage
        Dim tab As New TabPage(_ServiceName)
        tab.Name = _ServiceName
        ' Each call to getTab makes a new tree and summary panel, and these are the controls that
        ' createNodes and renderOutput then fill.
        tree = New TreeView With {.Dock = DockStyle.Fill, .ImageList = _Main.treeImageList, .ShowNodeToolTips = True}
        AddHandler tree.NodeMouseClick, AddressOf Tree_NodeMouseClick
        summaryPanel = New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
        Dim side As New Panel With {.Dock = DockStyle.Right, .Width = 300}
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        For Each b As Button In reportButtons
            b.AutoSize = True
            buttons.Controls.Add(b)
        Next
        side.Controls.Add(summaryPanel)
        side.Controls.Add(buttons)
        tab.Controls.Add(tree)
        tab.Controls.Add(side)
        Return tab
    End Function

    Public Sub AddReportToMenu(ByVal menu As ToolStripMenuItem)
        ' The submenu is named and labelled after the service. It is hidden when no report was
        ' registered, but it is still added.
        Dim serviceMenu As New ToolStripMenuItem(_ServiceName) With {.Name = _ServiceName}
        serviceMenu.DropDownItems.AddRange(reportMenuItems.ToArray)
        serviceMenu.Visible = reportMenuItems.Count > 0
        menu.DropDownItems.Add(serviceMenu)
    End Sub

    ''' <summary>Fills the tree from LocalNodes, with the trigger errors last.</summary>
    Public Sub createNodes()
        ' The tree is cleared and the subclass places its nodes. The trigger-error node is added
        ' only if it has children, and as a clone, because a TreeNode can belong to only one tree.
        tree.Nodes.Clear()
        LocalNodes()
        If _TriggerErrors.Nodes.Count > 0 Then tree.Nodes.Add(CType(_TriggerErrors.Clone, TreeNode))
    End Sub

    Public Sub renderOutput()
        ' The panel is rebuilt from the output list on each call, one label per item. Labels are
        ' capped at 280 pixels wide so that long text wraps.
        summaryPanel.Controls.Clear()
        For Each item As OutputList.Item In output.Items
            Dim line As New Label With {.AutoSize = True, .MaximumSize = New Size(280, 0)}
            Select Case item.Kind
                Case OutputList.Kind.Title
                    line.Text = item.Text
                    line.Font = New Font(line.Font, FontStyle.Bold)
                    line.Margin = New Padding(3, 10, 3, 3)
                Case OutputList.Kind.Line
                    line.Text = item.Text & ": " & item.Value
                Case OutputList.Kind.Money
                    ' Money values get a pound sign, thousands separators and two decimals, so
                    ' 1234.5 becomes £1,234.50. The value must convert to Double.
                    line.Text = item.Text & ": " & CDbl(item.Value).ToString("£#,##0.00")
                    line.Font = New Font(line.Font, FontStyle.Bold)
                Case OutputList.Kind.Icon
                    line.Text = item.Text
                    ' Icon items take their image by index from the main window's tree image list.
                    ' The left padding keeps the text clear of the image.
                    line.Image = _Main.treeImageList.Images(item.Icon)
                    line.ImageAlign = ContentAlignment.MiddleLeft
                    line.Padding = New Padding(20, 0, 0, 0)
                    line.MinimumSize = New Size(0, 18)
            End Select
            summaryPanel.Controls.Add(line)
        Next
    End Sub

    ''' <summary>Right-click on a patient's node offers its menu.</summary>
    Private Sub Tree_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs)
        ' A right-click first selects the clicked node, and the menu is shown only when NodeMenu
        ' gave it at least one item.
        If e.Button = MouseButtons.Right Then
            tree.SelectedNode = e.Node
            Dim menu As ContextMenuStrip = NodeMenu(e.Node)
            If menu.Items.Count > 0 Then menu.Show(tree, e.Location)
        End If
    End Sub

    ''' <summary>Debug (AllowDebug), Force claim (AllowForceClaim) and, when enabled, Email forced claim.</summary>
    Public Function NodeMenu(ByVal node As TreeNode) As ContextMenuStrip
        Dim menu As New ContextMenuStrip
        ' A node without a TreeInfo tag gets an empty menu, which the click handler then does not
        ' show.
        Dim info As TreeInfo = TryCast(node.Tag, TreeInfo)
        If info Is Nothing Then Return menu
        If info.AllowDebug Then menu.Items.Add("Debug patient", Nothing, Sub() _Main.DebugPatientLocal(info))
        If info.AllowForceClaim Then
            menu.Items.Add("Force claim", Nothing, Sub() _Main.forceClaim(node))
            If SVToolMain.EnableEmailForcedClaims Then
                menu.Items.Add("Email forced claim", Nothing, Sub()
                                                                   Dim criteria As New List(Of String)
                                                                   For Each child As TreeNode In node.Nodes
                                                                       ' The email lists the text of the node's direct
                                                                       ' children that carry the cross icon, one per line.
                                                                       If child.ImageIndex = TreeIcon.Cross Then criteria.Add(child.Text)
                                                                   Next
                                                                   Dim form As New EmailForceClaim(info.ServiceName, info.CHINumber, String.Join(vbNewLine, criteria))
                                                                   form.Show()
                                                               End Sub)
            End If
        End If
        Return menu
    End Function

    ''' <summary>Shows what DebugPatient collected for the patient.</summary>
    Public Overridable Sub DebugPatient(ByVal PatientKey As String)
        ' After showing the patient, the shared debugViewed flag is set.
        e_PatientDebug.ShowPatient(PatientKey)
        SVToolMain.debugViewed = True
    End Sub

#End Region

#Region "Support classes"

    ''' <summary>
    ''' items is declared before pass and fail, so it already exists when their initializers call
    ''' NewCount. Reset therefore zeroes them along with any count made later.
    ''' </summary>
    Public Class CountsClass
        Private items As New List(Of CountItem)
        Public pass As CountItem = NewCount()
        Public fail As CountItem = NewCount()

        Public Function NewCount() As CountItem
            Dim item As New CountItem
            items.Add(item)
            Return item
        End Function

        ''' <summary>Each run starts its counts from zero.</summary>
        Public Sub Reset()
            For Each item As CountItem In items
                item.Value = 0
            Next
        End Sub

        ''' <summary>
        ''' Value can be set only inside the assembly. Other code changes a count through Incriment.
        ''' </summary>
        Public Class CountItem
            Private count As Integer
            Public Property Value() As Integer
                Get
                    Return count
                End Get
                Friend Set(ByVal value As Integer)
                    count = value
                End Set
            End Property
            Public Sub Incriment(ByVal amount As Integer)
                count += amount
            End Sub
        End Class
    End Class

    ''' <summary>Holds the patients' tree nodes built on the worker thread until LocalNodes places them.</summary>
    Public Class NodeList
        Private list As New List(Of TreeNode)
        ''' <summary>
        ''' Returns the new node's index, which getNode takes back. Indices restart at 0 after
        ''' Clear.
        ''' </summary>
        Public Function addNode(ByVal node As TreeNode) As Integer
            list.Add(node)
            Return list.Count - 1
        End Function
        Public Function getNode(ByVal id As Integer) As TreeNode
            Return list(id)
        End Function
        Public Sub Clear()
            list.Clear()
        End Sub
    End Class

    ''' <summary>The lines of the summary panel in the order they were added.</summary>
    Public Class OutputList
        ''' <summary>
        ''' Kind decides how renderOutput draws an item: Title in bold with extra top margin, Line
        ''' as "text: value", Money in bold pounds, Icon with an image.
        ''' </summary>
        Public Enum Kind
            Title
            Line
            Money
            Icon
        End Enum
        Public Class Item
            Public Kind As Kind
            Public Text As String
            Public Value As Object
            Public Icon As Integer
        End Class
        Public ReadOnly Items As New List(Of Item)
        ''' <summary>
        ''' Given only a title, the item is a Title. Given a text and a value, it is a plain Line.
        ''' </summary>
        Public Sub AddSummary(ByVal title As String)
            Items.Add(New Item With {.Kind = Kind.Title, .Text = title})
        End Sub
        Public Sub AddSummary(ByVal text As String, ByVal value As Object)
            Items.Add(New Item With {.Kind = Kind.Line, .Text = text, .Value = value})
        End Sub
        Public Sub AddMoney(ByVal text As String, ByVal value As Double)
            Items.Add(New Item With {.Kind = Kind.Money, .Text = text, .Value = value})
        End Sub
        Public Sub AddIcon(ByVal icon As Integer, ByVal text As String, ByVal tooltip As String)
            Items.Add(New Item With {.Kind = Kind.Icon, .Text = text, .Icon = icon})
        End Sub
        Public Sub Clear()
            Items.Clear()
        End Sub
    End Class

#End Region

End Class
