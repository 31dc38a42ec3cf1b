Option Strict Off
Option Explicit On

Partial Public Class AuditData
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DrugMisusePatientsRow
        Inherits Global.System.Data.DataRow
        
        Private tableDrugMisusePatients As DrugMisusePatientsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Script_Other_Dose() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.Script_Other_DoseColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Script_Other_Dose' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.Script_Other_DoseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Prescribing() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.PrescribingColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Prescribing' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.PrescribingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Toxicology() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.ToxicologyColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Toxicology' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.ToxicologyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property BBV() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.BBVColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BBV' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.BBVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property BBV_Review() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.BBV_ReviewColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BBV_Review' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.BBV_ReviewColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property BBV_Treat_Supp() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.BBV_Treat_SuppColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BBV_Treat_Supp' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.BBV_Treat_SuppColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepB_1st_Imm() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepB_1st_ImmColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepB_1st_Imm' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepB_1st_ImmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepB_2nd_Imm() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepB_2nd_ImmColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepB_2nd_Imm' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepB_2nd_ImmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepB_3rd_Imm() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepB_3rd_ImmColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepB_3rd_Imm' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepB_3rd_ImmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepB_Post_Imm() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepB_Post_ImmColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepB_Post_Imm' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepB_Post_ImmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepB_Booster() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepB_BoosterColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepB_Booster' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepB_BoosterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepB_Infection() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepB_InfectionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepB_Infection' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepB_InfectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepB_Declined() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepB_DeclinedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepB_Declined' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepB_DeclinedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepB_Chronic() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepB_ChronicColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepB_Chronic' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepB_ChronicColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepC_TestDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepC_TestDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepC_TestDate' in table 'DrugMisusePatients' is DBNull.",e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepC_TestDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepC_AntiBody() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepC_AntiBodyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepC_AntiBody' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepC_AntiBodyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepC_PCR() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepC_PCRColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepC_PCR' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepC_PCRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepC_Declined() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepC_DeclinedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepC_Declined' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepC_DeclinedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepC_Status() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepC_StatusColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepC_Status' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepC_StatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepA_1st_Imm() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepA_1st_ImmColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepA_1st_Imm' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepA_1st_ImmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepA_2nd_Imm() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepA_2nd_ImmColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepA_2nd_Imm' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepA_2nd_ImmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepA_Infection() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepA_InfectionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepA_Infection' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepA_InfectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HepA_Declined() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HepA_DeclinedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HepA_Declined' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HepA_DeclinedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HIV() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HIVColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HIV' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HIVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HIV_Declined() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.HIV_DeclinedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HIV_Declined' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.HIV_DeclinedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Christo_Date() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.Christo_DateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Christo_Date' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.Christo_DateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Christo_Score() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.Christo_ScoreColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Christo_Score' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.Christo_ScoreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Management_Plan() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.Management_PlanColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Management_Plan' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.Management_PlanColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SMR() As Date
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.SMRColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SMR' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.SMRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RegisteredClinicianCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.RegisteredClinicianCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RegisteredClinicianCode' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.RegisteredClinicianCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SeenByName() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.SeenByNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SeenByName' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.SeenByNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.EnabledColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Enabled' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.EnabledColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Pass_Toxicology() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.Pass_ToxicologyColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Pass_Toxicology' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.Pass_ToxicologyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Pass_SMR() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.Pass_SMRColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Pass_SMR' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.Pass_SMRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Pass_HepB() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.Pass_HepBColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Pass_HepB' in table 'DrugMisusePatients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.Pass_HepBColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RegisteredAtPractice() As String
            Get
                Try 
                    Return CType(Me(Me.tableDrugMisusePatients.RegisteredAtPracticeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RegisteredAtPractice' in table 'DrugMisusePatients' is " & _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDrugMisusePatients.RegisteredAtPracticeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
