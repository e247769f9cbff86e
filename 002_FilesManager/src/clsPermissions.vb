' Holds the permission codes, the fields of one permission record and the logic that turns the
' PermissionsListHR table into a checkbox tree and reads a user's rights from a permission string.
' AllPermissionsList runs one query per call. BuildTheTree adds a root node with code 0, then
' BuildNodes recursively queries each node's children by parent code. HasPermission treats a
' permission value as a 1-based character position in a string of flags, so enum values double as
' positions in that string.
Imports System.Data.SqlClient
Public Class ClsPermissions

    ''' <summary>
    ''' Each value is the 1-based position HasPermission reads in a permission string. Parent
    ''' screens use small codes such as 11, and their actions use codes above 100, such as 110 and
    ''' 111 under 11. SearchSettmantData shares the value 109 with SearchTicketData, so both read
    ''' the same character.
    ''' </summary>
    Enum Permissions
        MFilesManger = 1
        MBaiscData = 2
        MEmployeesFile = 3
        MAttendance = 4
        MSalary = 5
        MAccounting = 6
        MRememper = 7
        MForms = 8
        MReport = 9
        MSystem = 10
        FrmOpenAndNewFile = 11
        OpenFile = 110
        CreateFile = 111
        FrmRecordSystem = 52
        ' الاعدادات
        FrmSettingCompany = 12
        FrmCompanyInfo = 13
        EditCompanyInfo = 113
        FrmRecordComany = 14
        NewRecordComany = 114
        EditRecordComany = 115
        DeleteRecordComany = 116
        PrintRecordComany = 117
        FrmSeetingAccount = 15
        EditSeetingAccount = 118
        FrmCreateYear = 16
        NewCreateYear = 119
        EditCreateYear = 120
        FrmOpenYear = 18
        OpenYear = 121
        DeleteYear = 122
        FrmCloseYear = 19
        FrmUserPermission = 20
        NewUserPermission = 124
        EditUserPermission = 126
        DeleteUserPermission = 125
        PrintUserPermission = 127
        FrmChangrPW = 21
        FrmBackup = 22
        BaBackupData = 129
        ReBackupData = 130
        NewBackupData = 131
        FrmBranchData = 25
        NewBranchData = 132
        EditBranchData = 134
        DeleteBranchData = 133
        PrintBranchData = 135
        FrmSponsorsData = 361
        NewSponsorsData = 362
        EditSponsorsData = 364
        DeleteSponsorsData = 363
        PrintSponsorsData = 365
        FrmDepartment = 26
        NewDepartment = 136
        DeleteDepartment = 137
        EditDepartment = 138
        FrmGroups = 27
        NewGroups = 139
        DeleteGroups = 140
        EditGroups = 141
        FrmSettingPeriod = 53
        FrmStatus = 28
        NewStatus = 142
        DeleteStatus = 143
        EditStatus = 144
        FrmJobsNo = 29
        NewJobsNo = 145
        DeleteJobsNo = 146
        EditJobsNo = 174
        FrmTypeContract = 30
        NewTypeContract = 147
        DeleteTypeContract = 148
        EditTypeContract = 149
        FrmStatusContract = 31
        NewStatusContract = 150
        DeleteStatusContract = 151
        EditStatusContract = 152
        FrmBanks = 32
        NewBanksCash = 153
        DeleteBanksCash = 154
        EditBanksCash = 155
        FrmBanksData = 369
        NewBanks = 370
        EditBanks = 371
        DeleteBanks = 372
        FrmProfession = 33
        NewProfession = 156
        DeleteProfession = 157
        EditProfession = 158
        FrmQualfaction = 34
        NewQualfaction = 159
        DeleteQualfaction = 160
        EditQualfaction = 161
        FrmTypeLeave = 35
        NewTypeLeave = 162
        DeleteTypeLeave = 163
        EditTypeLeave = 164
        FrmTypeBouns = 36
        NewTypeBouns = 165
        DeleteTypeBouns = 166
        EditTypeBouns = 167
        FrmTypeDiscount = 37
        NewTypeDiscount = 168
        DeleteTypeDiscount = 169
        EditTypeDiscount = 170
        FrmTypeOhda = 38
        NewTypeOhda = 171
        DeleteTypeOhda = 172
        EditTypeOhda = 173
        ' ملف الموظف
        FrmAddEmp = 39
        NewEmpData = 332
        DeleteEmpData = 330
        EditEmpData = 329
        PrintEmpData = 331
        FrmSearchEmp = 40
        FrmJobData = 41
        SaveJobData = 175
        FrmContarctData = 42
        NewContarctData = 176
        DeleteContarctData = 177
        EditContarctData = 178
        PrintContarctData = 179
        FrmSkillsData = 43
        NewSkillsData = 180
        DeleteSkillsData = 181
        EditSkillsData = 182
        PrintSkillsData = 183

        FrmLanagData = 44
        NewLanagData = 192
        DeleteLanagData = 193
        EditLanagData = 194
        PrintLanagData = 195
        FrmExpriData = 45
        NewExpriData = 184
        DeleteExpriData = 185
        EditExpriData = 186
        PrintExpriData = 187
        FrmLearningData = 46
        NewLearningData = 188
        DeleteLearningData = 189
        EditLearningData = 190
        PrintLearningData = 191
        FrmArciveData = 47
        NewArciveData = 196
        DeleteArciveData = 197
        EditArciveData = 198
        FrmDivisonData = 48
        NewDivisonData = 199
        DeleteDivisonData = 200
        EditDivisonData = 201
        PrintDivisonData = 202
        FrmRenwalData = 49
        NewRenwalData = 203
        DeleteRenwalData = 204
        EditRenwalData = 205
        PrintRenwalData = 206
        FrmFamailyData = 50
        NewFamailyData = 207
        DeleteFamailyData = 208
        EditFamailyData = 209
        PrintFamailyData = 210
        DeleteAddPeriod = 215
        EditAddPeriod = 216
        FormsandNotes = 103
        FrmSendSMS = 112
        SaveSettingPeriod = 217
        ' الحضور والانصراف
        FrmAttendancManwal = 54
        FrmAttendancAuto = 55
        FrmReportAttendancAuto = 69
        DeleteReportAttendancAuto = 70
        PrintReportAttendancAuto = 71
        SaveReportAttendancAuto = 72
        FrmLeaveData = 56
        NewLeaveData = 219
        DeleteLeaveData = 220
        EditLeaveData = 221
        PrintLeaveData = 223
        FrmOverTimeData = 57
        NewOverTimeData = 224
        DeleteOverTimeData = 225
        EditOverTimeData = 226
        PrintOverTimeData = 227
        FrmAbsentData = 58
        NewAbsentData = 228
        DeleteAbsentData = 229
        EditAbsentData = 230
        PrintAbsentData = 231
        ' الرواتب
        FrmLoansData = 59
        NewLoansData = 232
        DeleteLoansData = 233
        EditLoansData = 234
        PrintLoansData = 235
        FrmBounsData = 60
        NewBounsData = 236
        DeleteBounsData = 237
        EditBounsData = 238
        PrintBounsData = 239
        FrmDiscountData = 61
        NewDiscountData = 240
        DeleteDiscountData = 241
        EditDiscountData = 242
        PrintDiscountData = 243
        FrmOhdaData = 62
        NewOhdaData = 244
        DeleteOhdaData = 245
        EditOhdaData = 246
        PrintOhdaData = 247
        FrmTicketData = 63
        NewTicketData = 248
        DeleteTicketData = 249
        EditTicketData = 250
        PrintTicketData = 252
        SearchTicketData = 109
        FrmPoSalartData = 64
        NewPoSalartData = 325
        DeletePoSalartData = 326
        EditPoSalartData = 327
        PrintPoSalartData = 328
        FrmPoEmpData = 65
        NewPoEmpData = 253
        DeletePoEmpData = 254
        EditPoEmpData = 255
        PrintPoEmpData = 257
        FrmSettSalaryData = 66
        FrmalaryData = 67
        DeletealaryData = 259
        EditalaryData = 260
        PrintalaryData = 261
        FrmSettmantData = 68
        DeleteSettmantData = 262
        EditSettmantData = 263
        PrintSettmantData = 264
        SearchSettmantData = 109
        ' النماذج 
        FrmAramContract = 83
        FrmAramIdentit = 84
        FrmAramLeave = 85
        FrmAramDocme = 86
        OptionSystem = 107

        NationalitiesData = 74
        CitiesData = 75
        FrmTransferFile = 76
        PlanEmployess = 77
        FrmPostDocument = 73
        ShowPostDocument = 284
        PostPostDocument = 285
        ReportStatment = 102
        ShowReportStatment = 316
        PrintReportStatment = 317
        FrmAccountbankEmployee = 104
        ShowAccountbankEmployee = 321
        PrintAccountbankEmployee = 322
        ReportAllEmp = 95
        SearchReportAllEmp = 306
        PrintReportAllEmp = 305
        ReportEvaluationEmp = 96
        ReportMapLeave = 97
        ReportSalaryMonthly = 99
        ReportAttendaMonthly = 98
        ReportLeave = 100
        ShowReportLeave = 312
        PrintReportLeave = 313
        ReportLoans = 101
        ShowReportLoans = 314
        PrintReportLoans = 315

        FormNewResidence = 87
        FormNewTravel = 88
        FormTransferEnsure = 89
        FormTransferFormanAppointment = 90
        FormFinancialExchange = 91
        FormLeaveRequest = 92
        FormLonsRequest = 93
        FormExitPermit = 94
        CostEmployess = 106
        AremOhda = 319
        EditAttendance = 211
        DeleteAttendance = 213
        PrintAttendance = 218
        ReportBalanceEmp = 212
        ReportSettlement = 105
        ReportTikets = 123
        SocialInsuranceData = 333
        SocialInsuranceDataNew = 334
        SocialInsuranceDataEdit = 335
        SocialInsuranceDataDelete = 336
        RepeortSocialInsuranceData = 337
        RepeortSocialInsuranceDataShow = 338
        RepeortSocialInsuranceDataPrint = 339
        AssessmentData = 340
        NewAssessmentData = 344
        EditAssessmentData = 345
        DeleteAssessmentData = 346
        AssessmentWorkData = 341
        NewAssessmentWorkData = 347
        EditAssessmentWorkData = 348
        DeleteAssessmentWorkData = 349
        PrintAssessmentWorkData = 350
        Permission_Exit = 342
        NewPermission_Exit = 351
        EditPermission_Exit = 352
        DeletePermission_Exit = 353
        PrintPermission_Exit = 354
        ReportAssessmentWorkData = 343
        Forms_Letters = 355
        NewForms_Letters = 356
        EditForms_Letters = 357
        DeleteForms_Letters = 358
        Holidays = 359
        OpenLeave = 360
        CarLicenses = 373
        NewCarLicenses = 374
        EditCarLicenses = 375
        DeleteCarLicenses = 376
        PrintCarLicenses = 377
        ReportCarLicenses = 378
        ReportAnalyticalChart = 379

    End Enum
    ''' <summary>
    ''' Set to 400, which is above the largest value in the enum (379), so every enum position fits
    ''' in a string of this length; the methods in this class do not read it.
    ''' </summary>
    Public PermissionStringLength As Integer = 400


    ''' <summary>
    ''' Resets the record fields to zero or empty strings so the instance can be reused for another
    ''' record.
    ''' </summary>
    Public Sub Clear()
        Me.Permissions_Rec_Id = 0
        Me.Permissions_Name_ar = ""
        Me.Permissions_Name_en = ""
        Me.Permissions_Parent = 0
        Me.Permissions_Status = 0
    End Sub

    ''' <summary>
    ''' The record fields below are set only by Clear within this class; the query and tree methods
    ''' work on DataSet rows, not on these fields.
    ''' </summary>
    Public Permissions_Rec_Id As Integer
    Public Permissions_Name_ar As String


    Public Permissions_Name_en As String


    Public Permissions_Parent As Integer

    Public Permissions_Status As Integer

    ''' <summary>
    ''' where_clause is placed right after "where", so the caller must pass a complete condition; an
    ''' empty one leaves "where order by", which the server rejects. Rows come sorted by PerParent
    ''' and then PermissionsCode, which fixes the order of sibling nodes in the tree.
    ''' </summary>
    Public Function AllPermissionsList(ByVal where_clause As String) As DataSet
        Dim strsql As String = "select * from PermissionsListHR where   " & where_clause & " order by PerParent,PermissionsCode"

        ' SqlDataAdapter.Fill opens and closes the connection itself, and the result has a single
        ' table at index 0, which BuildNodes reads.
        Dim da As New SqlDataAdapter(strsql, SqlConstring)
        Dim ds As New DataSet()
        da.Fill(ds)
        Return ds
    End Function



    ''' <summary>
    ''' Adds a new root rather than replacing the tree, so calling it twice on the same TreeView
    ''' leaves two permission roots. The root is named "Node0", so BuildNodes loads the rows whose
    ''' PerParent is 0 as the first level.
    ''' </summary>
    Sub BuildTheTree(ByRef TrVw As TreeView)
        Dim Node0 As New TreeNode
        Node0.Name = "Node" & 0
        ' The root caption follows the language check; only the exact value "ar-Sa" selects
        ' Arabic, and every other value falls through to English.
        If currentLanguage = "ar-Sa" Then
            Node0.Text = "قائمة الصلاحيات"
        Else
            Node0.Text = "Permissions List"
        End If

        Node0.Checked = False
        ' The colour marks the root apart from the permission nodes, which keep the default
        ' colour.
        Node0.ForeColor = Color.DarkOrange
        TrVw.Nodes.Add(Node0)

        BuildNodes(Node0)

    End Sub

    ''' <summary>
    ''' The permission code travels in the node's Name, not in Tag: Mid(Name, 5) drops the
    ''' four-character "Node" prefix, so "Node52" yields 52 and the query becomes PerParent=52. This
    ''' costs one database query per node, including leaf nodes that return no rows.
    ''' </summary>
    Sub BuildNodes(ByVal ParentNode As TreeNode)

        Dim NodesRecords As DataSet
        NodesRecords = AllPermissionsList("PerParent=" & CInt(Mid(ParentNode.Name, 5)))
        For Each Row As DataRow In NodesRecords.Tables(0).Rows

            Dim NewNode As New TreeNode
            ' Naming the child "Node" plus its code is what lets the recursive call below recover
            ' the code with the same Mid(…, 5) step.
            NewNode.Name = "Node" & Row("PermissionsCode").ToString
            ' Arabic text comes from the PerName column and English from Eng, using the same
            ' language test as the root.
            If currentLanguage = "ar-Sa" Then
                NewNode.Text = Row("PerName").ToString
            Else
                NewNode.Text = Row("Eng").ToString
            End If

            ' Every node starts unchecked; marking a user's rights is left to whoever fills the
            ' tree afterwards.
            NewNode.Checked = False
            ParentNode.Nodes.Add(NewNode)
            ' Recurses depth-first, so each child's whole subtree is built before its next sibling
            ' is added.
            BuildNodes(NewNode)
        Next
    End Sub


    ''' <summary>
    ''' Reads the single character at position Per. Only the digit "1" grants the permission. For
    ''' example, with PerStr "0110" and Per 3, Mid returns "1" and the result is True; with Per 4
    ''' the character is "0" and the result is False.
    ''' </summary>
    Public Function HasPermission(PerStr As String, Per As Integer) As Boolean
        Dim Result As Boolean
        ' The empty Catch turns every error into False. A Per beyond the string's length gives an
        ' empty string, which CInt cannot convert. A Per of 0 or less makes Mid throw. A non-digit
        ' character also fails CInt. None of these reach the caller as an exception.
        Try
            Result = False
            Dim Pos As Integer = 0
            ' A digit other than 1, such as "2", converts without error but still leaves the
            ' result False.
            Pos = CInt(Mid(PerStr, Per, 1))
            If Pos = 1 Then
                Result = True
            End If
        Catch ex As Exception

        End Try
        Return Result
    End Function

End Class
