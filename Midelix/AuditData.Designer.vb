Option Strict Off
Option Explicit On

Partial Public Class AuditData
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DrugMisusePatientsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnPatientKey As Global.System.Data.DataColumn
        
        Private columnCHINumber As Global.System.Data.DataColumn
        
        Private columnSurname As Global.System.Data.DataColumn
        
        Private columnForename As Global.System.Data.DataColumn
        
        Private columnDateOfBirth As Global.System.Data.DataColumn
        
        Private columnSeenByClinicianCode As Global.System.Data.DataColumn
        
        Private columnReadcode As Global.System.Data.DataColumn
        
        Private columnEncounterKey As Global.System.Data.DataColumn
        
        Private columnStartDate As Global.System.Data.DataColumn
        
        Private columnDateRecorded As Global.System.Data.DataColumn
        
        Private columnExtension As Global.System.Data.DataColumn
        
        Private columnSex As Global.System.Data.DataColumn
        
        Private columnRemovalDate As Global.System.Data.DataColumn
        
        Private columnRemovalReadCode As Global.System.Data.DataColumn
        
        Private columnOnRegister As Global.System.Data.DataColumn
        
        Private columnIncluded As Global.System.Data.DataColumn
        
        Private columnPass As Global.System.Data.DataColumn
        
        Private columnNodeID As Global.System.Data.DataColumn
        
        Private columnPoints As Global.System.Data.DataColumn
        
        Private columnEverInjected As Global.System.Data.DataColumn
        
        Private columnCurrentlyInjecting As Global.System.Data.DataColumn
        
        Private columnInjectingStatus As Global.System.Data.DataColumn
        
        Private columnAppointments As Global.System.Data.DataColumn
        
        Private columnScript_Methadone_Dose As Global.System.Data.DataColumn
        
        Private columnScript_Methadone_Freq As Global.System.Data.DataColumn
        
        Private columnScript_Methadone_Date As Global.System.Data.DataColumn
        
        Private columnMethadone_Script As Global.System.Data.DataColumn
        
        Private columnScript_Dihydro_Dose As Global.System.Data.DataColumn
        
        Private columnScript_Dihydro_Freq As Global.System.Data.DataColumn
        
        Private columnScript_Diazepam_Dose As Global.System.Data.DataColumn
        
        Private columnScript_Diazepam_Freq As Global.System.Data.DataColumn
        
        Private columnScript_Other_Name As Global.System.Data.DataColumn
        
        Private columnScript_Other_Dose As Global.System.Data.DataColumn
        
        Private columnPrescribing As Global.System.Data.DataColumn
        
        Private columnToxicology As Global.System.Data.DataColumn
        
        Private columnBBV As Global.System.Data.DataColumn
        
        Private columnBBV_Review As Global.System.Data.DataColumn
        
        Private columnBBV_Treat_Supp As Global.System.Data.DataColumn
        
        Private columnHepB_1st_Imm As Global.System.Data.DataColumn
        
        Private columnHepB_2nd_Imm As Global.System.Data.DataColumn
        
        Private columnHepB_3rd_Imm As Global.System.Data.DataColumn
        
        Private columnHepB_Post_Imm As Global.System.Data.DataColumn
        
        Private columnHepB_Booster As Global.System.Data.DataColumn
        
        Private columnHepB_Infection As Global.System.Data.DataColumn
        
        Private columnHepB_Declined As Global.System.Data.DataColumn
        
        Private columnHepB_Chronic As Global.System.Data.DataColumn
        
        Private columnHepC_TestDate As Global.System.Data.DataColumn
        
        Private columnHepC_AntiBody As Global.System.Data.DataColumn
        
        Private columnHepC_PCR As Global.System.Data.DataColumn
        
        Private columnHepC_Declined As Global.System.Data.DataColumn
        
        Private columnHepC_Status As Global.System.Data.DataColumn
        
        Private columnHepA_1st_Imm As Global.System.Data.DataColumn
        
        Private columnHepA_2nd_Imm As Global.System.Data.DataColumn
        
        Private columnHepA_Infection As Global.System.Data.DataColumn
        
        Private columnHepA_Declined As Global.System.Data.DataColumn
        
        Private columnHIV As Global.System.Data.DataColumn
        
        Private columnHIV_Declined As Global.System.Data.DataColumn
        
        Private columnChristo_Date As Global.System.Data.DataColumn
        
        Private columnChristo_Score As Global.System.Data.DataColumn
        
        Private columnManagement_Plan As Global.System.Data.DataColumn
        
        Private columnSMR As Global.System.Data.DataColumn
        
        Private columnRegisteredClinicianCode As Global.System.Data.DataColumn
        
        Private columnSeenByName As Global.System.Data.DataColumn
        
        Private columnEnabled As Global.System.Data.DataColumn
        
        Private columnPass_Toxicology As Global.System.Data.DataColumn
        
        Private columnPass_SMR As Global.System.Data.DataColumn
        
        Private columnPass_HepB As Global.System.Data.DataColumn
        
        Private columnRegisteredAtPractice As Global.System.Data.DataColumn
        
        Private columnBBV_Included As Global.System.Data.DataColumn
        
        Private columnBBV_Pass_Inject_Status As Global.System.Data.DataColumn
        
        Private columnBBV_Pass_Discussion As Global.System.Data.DataColumn
        
        Private columnBBV_Pass_HepC As Global.System.Data.DataColumn
        
        Private columnChronic_Infection As Global.System.Data.DataColumn
        
        Private columnBBV_Pass_Chronic_Review As Global.System.Data.DataColumn
        
        Private columnBBV_Pass_Refferal As Global.System.Data.DataColumn
        
        Private columnIsDeducted As Global.System.Data.DataColumn
        
        Private columnDeductionDate As Global.System.Data.DataColumn
        
        Private columnHepC_DeclinedDate As Global.System.Data.DataColumn
        
        Private columnChronic_InfectionDate As Global.System.Data.DataColumn
        
        Private columnBBV_Treat_SuppTxt As Global.System.Data.DataColumn
        
        Private columnDisp_Text As Global.System.Data.DataColumn
        
        Private columnHIVdate As Global.System.Data.DataColumn
        
        Private columnHIVdeclndate As Global.System.Data.DataColumn
        
        Private columnHepC_PCRdate As Global.System.Data.DataColumn
        
        Private columnHepC_antdate As Global.System.Data.DataColumn
        
        Private columnHepC_Antigen As Global.System.Data.DataColumn
        
        Private columnHepC_Antigendate As Global.System.Data.DataColumn
        
        Private columnHepB_ChronicDate As Global.System.Data.DataColumn
        
        Private columnSex_Health As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddDrugMisusePatientsRow( _
                    ByVal PatientKey As String,  _
                    ByVal CHINumber As String,  _
                    ByVal Surname As String,  _
                    ByVal Forename As String,  _
                    ByVal DateOfBirth As Date,  _
                    ByVal SeenByClinicianCode As String,  _
                    ByVal Readcode As String,  _
                    ByVal EncounterKey As String,  _
                    ByVal StartDate As Date,  _
                    ByVal DateRecorded As Date,  _
                    ByVal Extension As String,  _
                    ByVal Sex As String,  _
                    ByVal RemovalDate As Date,  _
                    ByVal RemovalReadCode As String,  _
                    ByVal OnRegister As Boolean,  _
                    ByVal Included As Boolean,  _
                    ByVal Pass As Boolean,  _
                    ByVal NodeID As Short,  _
                    ByVal Points As Short,  _
                    ByVal EverInjected As String,  _
                    ByVal CurrentlyInjecting As String,  _
                    ByVal InjectingStatus As Date,  _
                    ByVal Appointments As Short,  _
                    ByVal Script_Methadone_Dose As Decimal,  _
                    ByVal Script_Methadone_Freq As String,  _
                    ByVal Script_Methadone_Date As Date,  _
                    ByVal Methadone_Script As Boolean,  _
                    ByVal Script_Dihydro_Dose As Decimal,  _
                    ByVal Script_Dihydro_Freq As String,  _
                    ByVal Script_Diazepam_Dose As Decimal,  _
                    ByVal Script_Diazepam_Freq As String,  _
                    ByVal Script_Other_Name As String,  _
                    ByVal Script_Other_Dose As Decimal,  _
                    ByVal Prescribing As Date,  _
                    ByVal Toxicology As Date,  _
                    ByVal BBV As Date,  _
                    ByVal BBV_Review As Date,  _
                    ByVal BBV_Treat_Supp As String,  _
                    ByVal HepB_1st_Imm As Date,  _
                    ByVal HepB_2nd_Imm As Date,  _
                    ByVal HepB_3rd_Imm As Date,  _
                    ByVal HepB_Post_Imm As Date,  _
                    ByVal HepB_Booster As Date,  _
                    ByVal HepB_Infection As String,  _
                    ByVal HepB_Declined As String,  _
                    ByVal HepB_Chronic As String,  _
                    ByVal HepC_TestDate As Date,  _
                    ByVal HepC_AntiBody As String,  _
                    ByVal HepC_PCR As String,  _
                    ByVal HepC_Declined As String,  _
                    ByVal HepC_Status As String,  _
                    ByVal HepA_1st_Imm As Date,  _
                    ByVal HepA_2nd_Imm As Date,  _
                    ByVal HepA_Infection As String,  _
                    ByVal HepA_Declined As String,  _
                    ByVal HIV As String,  _
                    ByVal HIV_Declined As String,  _
                    ByVal Christo_Date As Date,  _
                    ByVal Christo_Score As Decimal,  _
                    ByVal Management_Plan As Date,  _
                    ByVal SMR As Date,  _
                    ByVal RegisteredClinicianCode As String,  _
                    ByVal SeenByName As String,  _
                    ByVal Enabled As Boolean,  _
                    ByVal Pass_Toxicology As Boolean,  _
                    ByVal Pass_SMR As Boolean,  _
                    ByVal Pass_HepB As Boolean,  _
                    ByVal RegisteredAtPractice As String,  _
                    ByVal BBV_Included As Boolean,  _
                    ByVal BBV_Pass_Inject_Status As Boolean,  _
                    ByVal BBV_Pass_Discussion As Boolean,  _
                    ByVal BBV_Pass_HepC As Boolean,  _
                    ByVal Chronic_Infection As Boolean,  _
                    ByVal BBV_Pass_Chronic_Review As Boolean,  _
                    ByVal BBV_Pass_Refferal As Boolean,  _
                    ByVal IsDeducted As Boolean,  _
                    ByVal DeductionDate As Date,  _
                    ByVal HepC_DeclinedDate As Date,  _
                    ByVal Chronic_InfectionDate As Date,  _
                    ByVal BBV_Treat_SuppTxt As String,  _
                    ByVal Disp_Text As String,  _
                    ByVal HIVdate As Date,  _
                    ByVal HIVdeclndate As Date,  _
                    ByVal HepC_PCRdate As Date,  _
                    ByVal HepC_antdate As Date,  _
                    ByVal HepC_Antigen As String,  _
                    ByVal HepC_Antigendate As Date,  _
                    ByVal HepB_ChronicDate As Date,  _
                    ByVal Sex_Health As Date) As DrugMisusePatientsRow
            Dim rowDrugMisusePatientsRow As DrugMisusePatientsRow = CType(Me.NewRow,DrugMisusePatientsRow)
            Dim columnValuesArray() As Object = New Object() {PatientKey, CHINumber, Surname, Forename, DateOfBirth, SeenByClinicianCode, Readcode, EncounterKey, StartDate, DateRecorded, Extension, Sex, RemovalDate, RemovalReadCode, OnRegister, Included, Pass, NodeID, Points, EverInjected, CurrentlyInjecting, InjectingStatus, Appointments, Script_Methadone_Dose, Script_Methadone_Freq, Script_Methadone_Date, Methadone_Script, Script_Dihydro_Dose, Script_Dihydro_Freq, Script_Diazepam_Dose, Script_Diazepam_Freq, Script_Other_Name, Script_Other_Dose, Prescribing, Toxicology, BBV, BBV_Review, BBV_Treat_Supp, HepB_1st_Imm, HepB_2nd_Imm, HepB_3rd_Imm, HepB_Post_Imm, HepB_Booster, HepB_Infection, HepB_Declined, HepB_Chronic, HepC_TestDate, HepC_AntiBody, HepC_PCR, HepC_Declined, HepC_Status, HepA_1st_Imm, HepA_2nd_Imm, HepA_Infection, HepA_Declined, HIV, HIV_Declined, Christo_Date, Christo_Score, Management_Plan, SMR, RegisteredClinicianCode, SeenByName, Enabled, Pass_Toxicology, Pass_SMR, Pass_HepB, RegisteredAtPractice, BBV_Included, BBV_Pass_Inject_Status, BBV_Pass_Discussion, BBV_Pass_HepC, Chronic_Infection, BBV_Pass_Chronic_Review, BBV_Pass_Refferal, IsDeducted, DeductionDate, HepC_DeclinedDate, Chronic_InfectionDate, BBV_Treat_SuppTxt, Disp_Text, HIVdate, HIVdeclndate, HepC_PCRdate, HepC_antdate, HepC_Antigen, HepC_Antigendate, HepB_ChronicDate, Sex_Health}
            rowDrugMisusePatientsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowDrugMisusePatientsRow)
            Return rowDrugMisusePatientsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As DrugMisusePatientsDataTable = CType(MyBase.Clone,DrugMisusePatientsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DrugMisusePatientsDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnPatientKey = MyBase.Columns("PatientKey")
            Me.columnCHINumber = MyBase.Columns("CHINumber")
            Me.columnSurname = MyBase.Columns("Surname")
            Me.columnForename = MyBase.Columns("Forename")
            Me.columnDateOfBirth = MyBase.Columns("DateOfBirth")
            Me.columnSeenByClinicianCode = MyBase.Columns("SeenByClinicianCode")
            Me.columnReadcode = MyBase.Columns("Readcode")
            Me.columnEncounterKey = MyBase.Columns("EncounterKey")
            Me.columnStartDate = MyBase.Columns("StartDate")
            Me.columnDateRecorded = MyBase.Columns("DateRecorded")
            Me.columnExtension = MyBase.Columns("Extension")
            Me.columnSex = MyBase.Columns("Sex")
            Me.columnRemovalDate = MyBase.Columns("RemovalDate")
            Me.columnRemovalReadCode = MyBase.Columns("RemovalReadCode")
            Me.columnOnRegister = MyBase.Columns("OnRegister")
            Me.columnIncluded = MyBase.Columns("Included")
            Me.columnPass = MyBase.Columns("Pass")
            Me.columnNodeID = MyBase.Columns("NodeID")
            Me.columnPoints = MyBase.Columns("Points")
            Me.columnEverInjected = MyBase.Columns("EverInjected")
            Me.columnCurrentlyInjecting = MyBase.Columns("CurrentlyInjecting")
            Me.columnInjectingStatus = MyBase.Columns("InjectingStatus")
            Me.columnAppointments = MyBase.Columns("Appointments")
            Me.columnScript_Methadone_Dose = MyBase.Columns("Script_Methadone_Dose")
            Me.columnScript_Methadone_Freq = MyBase.Columns("Script_Methadone_Freq")
            Me.columnScript_Methadone_Date = MyBase.Columns("Script_Methadone_Date")
            Me.columnMethadone_Script = MyBase.Columns("Methadone_Script")
            Me.columnScript_Dihydro_Dose = MyBase.Columns("Script_Dihydro_Dose")
            Me.columnScript_Dihydro_Freq = MyBase.Columns("Script_Dihydro_Freq")
            Me.columnScript_Diazepam_Dose = MyBase.Columns("Script_Diazepam_Dose")
            Me.columnScript_Diazepam_Freq = MyBase.Columns("Script_Diazepam_Freq")
            Me.columnScript_Other_Name = MyBase.Columns("Script_Other_Name")
            Me.columnScript_Other_Dose = MyBase.Columns("Script_Other_Dose")
            Me.columnPrescribing = MyBase.Columns("Prescribing")
            Me.columnToxicology = MyBase.Columns("Toxicology")
            Me.columnBBV = MyBase.Columns("BBV")
            Me.columnBBV_Review = MyBase.Columns("BBV_Review")
            Me.columnBBV_Treat_Supp = MyBase.Columns("BBV_Treat_Supp")
            Me.columnHepB_1st_Imm = MyBase.Columns("HepB_1st_Imm")
            Me.columnHepB_2nd_Imm = MyBase.Columns("HepB_2nd_Imm")
            Me.columnHepB_3rd_Imm = MyBase.Columns("HepB_3rd_Imm")
            Me.columnHepB_Post_Imm = MyBase.Columns("HepB_Post_Imm")
            Me.columnHepB_Booster = MyBase.Columns("HepB_Booster")
            Me.columnHepB_Infection = MyBase.Columns("HepB_Infection")
            Me.columnHepB_Declined = MyBase.Columns("HepB_Declined")
            Me.columnHepB_Chronic = MyBase.Columns("HepB_Chronic")
            Me.columnHepC_TestDate = MyBase.Columns("HepC_TestDate")
            Me.columnHepC_AntiBody = MyBase.Columns("HepC_AntiBody")
            Me.columnHepC_PCR = MyBase.Columns("HepC_PCR")
            Me.columnHepC_Declined = MyBase.Columns("HepC_Declined")
            Me.columnHepC_Status = MyBase.Columns("HepC_Status")
            Me.columnHepA_1st_Imm = MyBase.Columns("HepA_1st_Imm")
            Me.columnHepA_2nd_Imm = MyBase.Columns("HepA_2nd_Imm")
            Me.columnHepA_Infection = MyBase.Columns("HepA_Infection")
            Me.columnHepA_Declined = MyBase.Columns("HepA_Declined")
            Me.columnHIV = MyBase.Columns("HIV")
            Me.columnHIV_Declined = MyBase.Columns("HIV_Declined")
            Me.columnChristo_Date = MyBase.Columns("Christo_Date")
            Me.columnChristo_Score = MyBase.Columns("Christo_Score")
            Me.columnManagement_Plan = MyBase.Columns("Management_Plan")
            Me.columnSMR = MyBase.Columns("SMR")
            Me.columnRegisteredClinicianCode = MyBase.Columns("RegisteredClinicianCode")
            Me.columnSeenByName = MyBase.Columns("SeenByName")
            Me.columnEnabled = MyBase.Columns("Enabled")
            Me.columnPass_Toxicology = MyBase.Columns("Pass_Toxicology")
            Me.columnPass_SMR = MyBase.Columns("Pass_SMR")
            Me.columnPass_HepB = MyBase.Columns("Pass_HepB")
            Me.columnRegisteredAtPractice = MyBase.Columns("RegisteredAtPractice")
            Me.columnBBV_Included = MyBase.Columns("BBV_Included")
            Me.columnBBV_Pass_Inject_Status = MyBase.Columns("BBV_Pass_Inject_Status")
            Me.columnBBV_Pass_Discussion = MyBase.Columns("BBV_Pass_Discussion")
            Me.columnBBV_Pass_HepC = MyBase.Columns("BBV_Pass_HepC")
            Me.columnChronic_Infection = MyBase.Columns("Chronic_Infection")
            Me.columnBBV_Pass_Chronic_Review = MyBase.Columns("BBV_Pass_Chronic_Review")
            Me.columnBBV_Pass_Refferal = MyBase.Columns("BBV_Pass_Refferal")
            Me.columnIsDeducted = MyBase.Columns("IsDeducted")
            Me.columnDeductionDate = MyBase.Columns("DeductionDate")
            Me.columnHepC_DeclinedDate = MyBase.Columns("HepC_DeclinedDate")
            Me.columnChronic_InfectionDate = MyBase.Columns("Chronic_InfectionDate")
            Me.columnBBV_Treat_SuppTxt = MyBase.Columns("BBV_Treat_SuppTxt")
            Me.columnDisp_Text = MyBase.Columns("Disp_Text")
            Me.columnHIVdate = MyBase.Columns("HIVdate")
            Me.columnHIVdeclndate = MyBase.Columns("HIVdeclndate")
            Me.columnHepC_PCRdate = MyBase.Columns("HepC_PCRdate")
            Me.columnHepC_antdate = MyBase.Columns("HepC_antdate")
            Me.columnHepC_Antigen = MyBase.Columns("HepC_Antigen")
            Me.columnHepC_Antigendate = MyBase.Columns("HepC_Antigendate")
            Me.columnHepB_ChronicDate = MyBase.Columns("HepB_ChronicDate")
            Me.columnSex_Health = MyBase.Columns("Sex_Health")
        End Sub
        
    End Class
    
End Class
