<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPics
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pbSave_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbSave_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbDel_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbDel_G As System.Windows.Forms.PictureBox
    Friend WithEvents pb1_On As System.Windows.Forms.PictureBox
    Friend WithEvents pb1_Off As System.Windows.Forms.PictureBox
    Friend WithEvents pbWeb_Off As System.Windows.Forms.PictureBox
    Friend WithEvents pb2_Off As System.Windows.Forms.PictureBox
    Friend WithEvents pb5_On As System.Windows.Forms.PictureBox
    Friend WithEvents pb5_Off As System.Windows.Forms.PictureBox
    Friend WithEvents pb4_On As System.Windows.Forms.PictureBox
    Friend WithEvents pb4_Off As System.Windows.Forms.PictureBox
    Friend WithEvents pb3_On As System.Windows.Forms.PictureBox
    Friend WithEvents pb3_Off As System.Windows.Forms.PictureBox
    Friend WithEvents pb2_On As System.Windows.Forms.PictureBox
    Friend WithEvents pb6_Off As System.Windows.Forms.PictureBox
    Friend WithEvents pb6_On As System.Windows.Forms.PictureBox
    Friend WithEvents pb7_Off As System.Windows.Forms.PictureBox
    Friend WithEvents pb7_On As System.Windows.Forms.PictureBox
    Friend WithEvents pb8_Off As System.Windows.Forms.PictureBox
    Friend WithEvents pb8_On As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogin_Off As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogin_On As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogoff_Off As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogoff_On As System.Windows.Forms.PictureBox
    Friend WithEvents pbExit_Off As System.Windows.Forms.PictureBox
    Friend WithEvents pbExit_On As System.Windows.Forms.PictureBox
    Friend WithEvents pbWeb_On As System.Windows.Forms.PictureBox
    Friend WithEvents pbClose_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbClose_G As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents pbSaveBox_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancelBox_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbReload_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbReload_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbHelp_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox
    Friend WithEvents pbHelp As System.Windows.Forms.PictureBox
    Friend WithEvents pbClose_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbCheckIn_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbCheckIn As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancelBox As System.Windows.Forms.PictureBox
    Friend WithEvents pbSaveBox As System.Windows.Forms.PictureBox
    Friend WithEvents pbPostBox_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbPostBox As System.Windows.Forms.PictureBox
    Friend WithEvents pbOKBox_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbOKBox As System.Windows.Forms.PictureBox
    Friend WithEvents pbMonCom_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbMonCom_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbUpdate_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbUpdate_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbSelectQBox_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbSelectQBox As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetup_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetup_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbLocalPrefix_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbLocalPrefix_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbInter_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbInter_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbLDAC_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbLDAC_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbChkClean As System.Windows.Forms.PictureBox
    Friend WithEvents pbChkDirty As System.Windows.Forms.PictureBox
    Friend WithEvents pbChkDirtyBlock As System.Windows.Forms.PictureBox
    Friend WithEvents pbChkCleanBlock As System.Windows.Forms.PictureBox
    Friend WithEvents pbPic As System.Windows.Forms.PictureBox
    Friend WithEvents pbPic_B As System.Windows.Forms.PictureBox
    Friend WithEvents btnResCanRes As System.Windows.Forms.Button
    Friend WithEvents btnResReactivate As System.Windows.Forms.Button
    Friend WithEvents pbExit_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbExit As System.Windows.Forms.PictureBox
    Friend WithEvents pbRefresh_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbRefresh_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbDetail_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbDetail_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbDetail_tiny As System.Windows.Forms.Button
    Friend WithEvents pbRemove As System.Windows.Forms.PictureBox
    Friend WithEvents pbNewMSG_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbNewMSG_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbPendingMSG_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbPendingMSG_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbReadMSG_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbReadMSG_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel_Blue As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel_Grey As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK_Blue As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK_Grey As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancelRes As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancelRes_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbCopy_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbCopy_C As System.Windows.Forms.PictureBox
    Public WithEvents pbAdd_G As System.Windows.Forms.PictureBox
    Public WithEvents pbAdd_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbNew_tiny As System.Windows.Forms.PictureBox
    Friend WithEvents pbAssignAll_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbAssignAll_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint2_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint2_G As System.Windows.Forms.PictureBox
    Public WithEvents pbUpd_C As System.Windows.Forms.PictureBox
    Public WithEvents pbUpd_G As System.Windows.Forms.PictureBox
    Public WithEvents pbReply_G As System.Windows.Forms.PictureBox
    Public WithEvents pbReply_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbRmv0Com_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbRmv0Com_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbSelectAll As System.Windows.Forms.PictureBox
    Friend WithEvents pbSelectAll_g As System.Windows.Forms.PictureBox
    Friend WithEvents pbInfo_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbQL_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbQL_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbInfo_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbErrLog_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbErrLog_C As System.Windows.Forms.PictureBox
    Public WithEvents pbLORDATIX_ER_G As System.Windows.Forms.PictureBox
    Public WithEvents pbLORDATIX_ER_C As System.Windows.Forms.PictureBox
    Public WithEvents pbLORDATIX_LU_G As System.Windows.Forms.PictureBox
    Public WithEvents pbLORDATIX_LU_C As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbMessagesPink As System.Windows.Forms.PictureBox
    Friend WithEvents pbMessagesBlue As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogo_Train As System.Windows.Forms.PictureBox
    Friend WithEvents pbProcess_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbProcess_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbCRSResendMod As System.Windows.Forms.Button
    Friend WithEvents pbCRSResendCxl As System.Windows.Forms.Button
    Friend WithEvents pbManualYield_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbManualYield_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbPeak_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbPeak_G As System.Windows.Forms.PictureBox
    Friend WithEvents cmdGeneral_G As System.Windows.Forms.Button
    Friend WithEvents cmdGuaranty_G As System.Windows.Forms.Button
    Friend WithEvents cmdGeneral_B As System.Windows.Forms.Button
    Friend WithEvents cmdGuaranty_B As System.Windows.Forms.Button
    Friend WithEvents pbLogo_Support As System.Windows.Forms.PictureBox
    Public WithEvents pbLORDATIX_RG_C As System.Windows.Forms.PictureBox
    Public WithEvents pbLORDATIX_RG_G As System.Windows.Forms.PictureBox
    Public WithEvents pbLORDATIX_PM_C As System.Windows.Forms.PictureBox
    Public WithEvents pbLORDATIX_PM_G As System.Windows.Forms.PictureBox
    Friend WithEvents cmdRateLevels_C As System.Windows.Forms.Button
    Friend WithEvents cmdRateLevels_G As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPics))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdRateLevels_C = New System.Windows.Forms.Button()
        Me.cmdRateLevels_G = New System.Windows.Forms.Button()
        Me.pbLORDATIX_PM_G = New System.Windows.Forms.PictureBox()
        Me.pbLORDATIX_PM_C = New System.Windows.Forms.PictureBox()
        Me.pbLORDATIX_RG_G = New System.Windows.Forms.PictureBox()
        Me.pbLORDATIX_RG_C = New System.Windows.Forms.PictureBox()
        Me.pbLogo_Support = New System.Windows.Forms.PictureBox()
        Me.cmdGeneral_B = New System.Windows.Forms.Button()
        Me.cmdGuaranty_B = New System.Windows.Forms.Button()
        Me.cmdGeneral_G = New System.Windows.Forms.Button()
        Me.cmdGuaranty_G = New System.Windows.Forms.Button()
        Me.pbCRSResendCxl = New System.Windows.Forms.Button()
        Me.pbCRSResendMod = New System.Windows.Forms.Button()
        Me.pbWeb_Off = New System.Windows.Forms.PictureBox()
        Me.pbLogo_Train = New System.Windows.Forms.PictureBox()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.pbMessagesPink = New System.Windows.Forms.PictureBox()
        Me.pbMessagesBlue = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pbLORDATIX_ER_G = New System.Windows.Forms.PictureBox()
        Me.pbLORDATIX_ER_C = New System.Windows.Forms.PictureBox()
        Me.pbLORDATIX_LU_G = New System.Windows.Forms.PictureBox()
        Me.pbLORDATIX_LU_C = New System.Windows.Forms.PictureBox()
        Me.pbQL_B = New System.Windows.Forms.PictureBox()
        Me.pbQL_G = New System.Windows.Forms.PictureBox()
        Me.pbInfo_B = New System.Windows.Forms.PictureBox()
        Me.pbInfo_G = New System.Windows.Forms.PictureBox()
        Me.pbReply_G = New System.Windows.Forms.PictureBox()
        Me.pbReply_C = New System.Windows.Forms.PictureBox()
        Me.pbUpd_G = New System.Windows.Forms.PictureBox()
        Me.pbUpd_C = New System.Windows.Forms.PictureBox()
        Me.pbPrint2_G = New System.Windows.Forms.PictureBox()
        Me.pbPrint2_C = New System.Windows.Forms.PictureBox()
        Me.pbNew_tiny = New System.Windows.Forms.PictureBox()
        Me.pbCopy_G = New System.Windows.Forms.PictureBox()
        Me.pbCopy_C = New System.Windows.Forms.PictureBox()
        Me.pbRemove = New System.Windows.Forms.PictureBox()
        Me.pbDetail_tiny = New System.Windows.Forms.Button()
        Me.pbDetail_B = New System.Windows.Forms.PictureBox()
        Me.pbDetail_G = New System.Windows.Forms.PictureBox()
        Me.pb1_On = New System.Windows.Forms.PictureBox()
        Me.pb1_Off = New System.Windows.Forms.PictureBox()
        Me.pb2_Off = New System.Windows.Forms.PictureBox()
        Me.pb5_On = New System.Windows.Forms.PictureBox()
        Me.pb5_Off = New System.Windows.Forms.PictureBox()
        Me.pb4_On = New System.Windows.Forms.PictureBox()
        Me.pb4_Off = New System.Windows.Forms.PictureBox()
        Me.pb3_On = New System.Windows.Forms.PictureBox()
        Me.pb3_Off = New System.Windows.Forms.PictureBox()
        Me.pb2_On = New System.Windows.Forms.PictureBox()
        Me.pb6_Off = New System.Windows.Forms.PictureBox()
        Me.pb6_On = New System.Windows.Forms.PictureBox()
        Me.pb7_Off = New System.Windows.Forms.PictureBox()
        Me.pb7_On = New System.Windows.Forms.PictureBox()
        Me.pb8_Off = New System.Windows.Forms.PictureBox()
        Me.pb8_On = New System.Windows.Forms.PictureBox()
        Me.pbLogin_Off = New System.Windows.Forms.PictureBox()
        Me.pbLogin_On = New System.Windows.Forms.PictureBox()
        Me.pbLogoff_Off = New System.Windows.Forms.PictureBox()
        Me.pbLogoff_On = New System.Windows.Forms.PictureBox()
        Me.pbExit_Off = New System.Windows.Forms.PictureBox()
        Me.pbExit_On = New System.Windows.Forms.PictureBox()
        Me.pbWeb_On = New System.Windows.Forms.PictureBox()
        Me.pbCancel_Blue = New System.Windows.Forms.PictureBox()
        Me.pbCancel_Grey = New System.Windows.Forms.PictureBox()
        Me.pbOK_Blue = New System.Windows.Forms.PictureBox()
        Me.pbOK_Grey = New System.Windows.Forms.PictureBox()
        Me.pbReload_C = New System.Windows.Forms.PictureBox()
        Me.pbReload_G = New System.Windows.Forms.PictureBox()
        Me.pbClose_C = New System.Windows.Forms.PictureBox()
        Me.pbClose_G = New System.Windows.Forms.PictureBox()
        Me.pbSave_C = New System.Windows.Forms.PictureBox()
        Me.pbSave_G = New System.Windows.Forms.PictureBox()
        Me.pbDel_C = New System.Windows.Forms.PictureBox()
        Me.pbAdd_G = New System.Windows.Forms.PictureBox()
        Me.pbDel_G = New System.Windows.Forms.PictureBox()
        Me.pbAdd_C = New System.Windows.Forms.PictureBox()
        Me.pbManualYield_G = New System.Windows.Forms.PictureBox()
        Me.pbManualYield_C = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pbPeak_G = New System.Windows.Forms.PictureBox()
        Me.pbPeak_C = New System.Windows.Forms.PictureBox()
        Me.pbProcess_G = New System.Windows.Forms.PictureBox()
        Me.pbProcess_C = New System.Windows.Forms.PictureBox()
        Me.pbErrLog_G = New System.Windows.Forms.PictureBox()
        Me.pbErrLog_C = New System.Windows.Forms.PictureBox()
        Me.pbAssignAll_G = New System.Windows.Forms.PictureBox()
        Me.pbPendingMSG_G = New System.Windows.Forms.PictureBox()
        Me.pbPendingMSG_B = New System.Windows.Forms.PictureBox()
        Me.pbNewMSG_G = New System.Windows.Forms.PictureBox()
        Me.pbNewMSG_B = New System.Windows.Forms.PictureBox()
        Me.pbRefresh_G = New System.Windows.Forms.PictureBox()
        Me.pbRefresh_C = New System.Windows.Forms.PictureBox()
        Me.pbOK_G = New System.Windows.Forms.PictureBox()
        Me.pbOK_C = New System.Windows.Forms.PictureBox()
        Me.pbInter_G = New System.Windows.Forms.PictureBox()
        Me.pbInter_C = New System.Windows.Forms.PictureBox()
        Me.pbLDAC_G = New System.Windows.Forms.PictureBox()
        Me.pbLDAC_C = New System.Windows.Forms.PictureBox()
        Me.pbLocalPrefix_G = New System.Windows.Forms.PictureBox()
        Me.pbLocalPrefix_C = New System.Windows.Forms.PictureBox()
        Me.pbSetup_G = New System.Windows.Forms.PictureBox()
        Me.pbSetup_C = New System.Windows.Forms.PictureBox()
        Me.pbUpdate_G = New System.Windows.Forms.PictureBox()
        Me.pbUpdate_C = New System.Windows.Forms.PictureBox()
        Me.pbMonCom_G = New System.Windows.Forms.PictureBox()
        Me.pbMonCom_C = New System.Windows.Forms.PictureBox()
        Me.pbReadMSG_B = New System.Windows.Forms.PictureBox()
        Me.pbReadMSG_G = New System.Windows.Forms.PictureBox()
        Me.pbAssignAll_B = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pbSelectAll_g = New System.Windows.Forms.PictureBox()
        Me.pbSelectAll = New System.Windows.Forms.PictureBox()
        Me.pbRmv0Com_C = New System.Windows.Forms.PictureBox()
        Me.pbRmv0Com_G = New System.Windows.Forms.PictureBox()
        Me.pbCancelRes_G = New System.Windows.Forms.PictureBox()
        Me.pbCancelRes = New System.Windows.Forms.PictureBox()
        Me.pbExit = New System.Windows.Forms.PictureBox()
        Me.pbExit_G = New System.Windows.Forms.PictureBox()
        Me.btnResReactivate = New System.Windows.Forms.Button()
        Me.btnResCanRes = New System.Windows.Forms.Button()
        Me.pbPic_B = New System.Windows.Forms.PictureBox()
        Me.pbPic = New System.Windows.Forms.PictureBox()
        Me.pbChkDirtyBlock = New System.Windows.Forms.PictureBox()
        Me.pbChkCleanBlock = New System.Windows.Forms.PictureBox()
        Me.pbChkDirty = New System.Windows.Forms.PictureBox()
        Me.pbChkClean = New System.Windows.Forms.PictureBox()
        Me.pbSelectQBox_G = New System.Windows.Forms.PictureBox()
        Me.pbSelectQBox = New System.Windows.Forms.PictureBox()
        Me.pbOKBox_G = New System.Windows.Forms.PictureBox()
        Me.pbOKBox = New System.Windows.Forms.PictureBox()
        Me.pbPostBox = New System.Windows.Forms.PictureBox()
        Me.pbPostBox_G = New System.Windows.Forms.PictureBox()
        Me.pbPrint_G = New System.Windows.Forms.PictureBox()
        Me.pbCheckIn_G = New System.Windows.Forms.PictureBox()
        Me.pbCheckIn = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbHelp_B = New System.Windows.Forms.PictureBox()
        Me.pbClose = New System.Windows.Forms.PictureBox()
        Me.pbHelp = New System.Windows.Forms.PictureBox()
        Me.pbClose_B = New System.Windows.Forms.PictureBox()
        Me.pbSaveBox_G = New System.Windows.Forms.PictureBox()
        Me.pbSaveBox = New System.Windows.Forms.PictureBox()
        Me.pbCancelBox_G = New System.Windows.Forms.PictureBox()
        Me.pbCancelBox = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdRateLevels_C)
        Me.GroupBox1.Controls.Add(Me.cmdRateLevels_G)
        Me.GroupBox1.Controls.Add(Me.pbLORDATIX_PM_G)
        Me.GroupBox1.Controls.Add(Me.pbLORDATIX_PM_C)
        Me.GroupBox1.Controls.Add(Me.pbLORDATIX_RG_G)
        Me.GroupBox1.Controls.Add(Me.pbLORDATIX_RG_C)
        Me.GroupBox1.Controls.Add(Me.pbLogo_Support)
        Me.GroupBox1.Controls.Add(Me.cmdGeneral_B)
        Me.GroupBox1.Controls.Add(Me.cmdGuaranty_B)
        Me.GroupBox1.Controls.Add(Me.cmdGeneral_G)
        Me.GroupBox1.Controls.Add(Me.cmdGuaranty_G)
        Me.GroupBox1.Controls.Add(Me.pbCRSResendCxl)
        Me.GroupBox1.Controls.Add(Me.pbCRSResendMod)
        Me.GroupBox1.Controls.Add(Me.pbWeb_Off)
        Me.GroupBox1.Controls.Add(Me.pbLogo_Train)
        Me.GroupBox1.Controls.Add(Me.pbLogo)
        Me.GroupBox1.Controls.Add(Me.pbMessagesPink)
        Me.GroupBox1.Controls.Add(Me.pbMessagesBlue)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.pbLORDATIX_ER_G)
        Me.GroupBox1.Controls.Add(Me.pbLORDATIX_ER_C)
        Me.GroupBox1.Controls.Add(Me.pbLORDATIX_LU_G)
        Me.GroupBox1.Controls.Add(Me.pbLORDATIX_LU_C)
        Me.GroupBox1.Controls.Add(Me.pbQL_B)
        Me.GroupBox1.Controls.Add(Me.pbQL_G)
        Me.GroupBox1.Controls.Add(Me.pbInfo_B)
        Me.GroupBox1.Controls.Add(Me.pbInfo_G)
        Me.GroupBox1.Controls.Add(Me.pbReply_G)
        Me.GroupBox1.Controls.Add(Me.pbReply_C)
        Me.GroupBox1.Controls.Add(Me.pbUpd_G)
        Me.GroupBox1.Controls.Add(Me.pbUpd_C)
        Me.GroupBox1.Controls.Add(Me.pbPrint2_G)
        Me.GroupBox1.Controls.Add(Me.pbPrint2_C)
        Me.GroupBox1.Controls.Add(Me.pbNew_tiny)
        Me.GroupBox1.Controls.Add(Me.pbCopy_G)
        Me.GroupBox1.Controls.Add(Me.pbCopy_C)
        Me.GroupBox1.Controls.Add(Me.pbRemove)
        Me.GroupBox1.Controls.Add(Me.pbDetail_tiny)
        Me.GroupBox1.Controls.Add(Me.pbDetail_B)
        Me.GroupBox1.Controls.Add(Me.pbDetail_G)
        Me.GroupBox1.Controls.Add(Me.pb1_On)
        Me.GroupBox1.Controls.Add(Me.pb1_Off)
        Me.GroupBox1.Controls.Add(Me.pb2_Off)
        Me.GroupBox1.Controls.Add(Me.pb5_On)
        Me.GroupBox1.Controls.Add(Me.pb5_Off)
        Me.GroupBox1.Controls.Add(Me.pb4_On)
        Me.GroupBox1.Controls.Add(Me.pb4_Off)
        Me.GroupBox1.Controls.Add(Me.pb3_On)
        Me.GroupBox1.Controls.Add(Me.pb3_Off)
        Me.GroupBox1.Controls.Add(Me.pb2_On)
        Me.GroupBox1.Controls.Add(Me.pb6_Off)
        Me.GroupBox1.Controls.Add(Me.pb6_On)
        Me.GroupBox1.Controls.Add(Me.pb7_Off)
        Me.GroupBox1.Controls.Add(Me.pb7_On)
        Me.GroupBox1.Controls.Add(Me.pb8_Off)
        Me.GroupBox1.Controls.Add(Me.pb8_On)
        Me.GroupBox1.Controls.Add(Me.pbLogin_Off)
        Me.GroupBox1.Controls.Add(Me.pbLogin_On)
        Me.GroupBox1.Controls.Add(Me.pbLogoff_Off)
        Me.GroupBox1.Controls.Add(Me.pbLogoff_On)
        Me.GroupBox1.Controls.Add(Me.pbExit_Off)
        Me.GroupBox1.Controls.Add(Me.pbExit_On)
        Me.GroupBox1.Controls.Add(Me.pbWeb_On)
        Me.GroupBox1.Controls.Add(Me.pbCancel_Blue)
        Me.GroupBox1.Controls.Add(Me.pbCancel_Grey)
        Me.GroupBox1.Controls.Add(Me.pbOK_Blue)
        Me.GroupBox1.Controls.Add(Me.pbOK_Grey)
        Me.GroupBox1.Controls.Add(Me.pbReload_C)
        Me.GroupBox1.Controls.Add(Me.pbReload_G)
        Me.GroupBox1.Controls.Add(Me.pbClose_C)
        Me.GroupBox1.Controls.Add(Me.pbClose_G)
        Me.GroupBox1.Controls.Add(Me.pbSave_C)
        Me.GroupBox1.Controls.Add(Me.pbSave_G)
        Me.GroupBox1.Controls.Add(Me.pbDel_C)
        Me.GroupBox1.Controls.Add(Me.pbAdd_G)
        Me.GroupBox1.Controls.Add(Me.pbDel_G)
        Me.GroupBox1.Controls.Add(Me.pbAdd_C)
        Me.GroupBox1.Location = New System.Drawing.Point(206, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(722, 988)
        Me.GroupBox1.TabIndex = 157
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Main"
        '
        'cmdRateLevels_C
        '
        Me.cmdRateLevels_C.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRateLevels_C.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRateLevels_C.ForeColor = System.Drawing.Color.Transparent
        Me.cmdRateLevels_C.Image = CType(resources.GetObject("cmdRateLevels_C.Image"), System.Drawing.Image)
        Me.cmdRateLevels_C.Location = New System.Drawing.Point(288, 848)
        Me.cmdRateLevels_C.Name = "cmdRateLevels_C"
        Me.cmdRateLevels_C.Size = New System.Drawing.Size(96, 32)
        Me.cmdRateLevels_C.TabIndex = 1022
        '
        'cmdRateLevels_G
        '
        Me.cmdRateLevels_G.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRateLevels_G.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRateLevels_G.ForeColor = System.Drawing.Color.Transparent
        Me.cmdRateLevels_G.Image = CType(resources.GetObject("cmdRateLevels_G.Image"), System.Drawing.Image)
        Me.cmdRateLevels_G.Location = New System.Drawing.Point(384, 848)
        Me.cmdRateLevels_G.Name = "cmdRateLevels_G"
        Me.cmdRateLevels_G.Size = New System.Drawing.Size(96, 32)
        Me.cmdRateLevels_G.TabIndex = 1021
        '
        'pbLORDATIX_PM_G
        '
        Me.pbLORDATIX_PM_G.BackColor = System.Drawing.Color.Transparent
        Me.pbLORDATIX_PM_G.Image = CType(resources.GetObject("pbLORDATIX_PM_G.Image"), System.Drawing.Image)
        Me.pbLORDATIX_PM_G.Location = New System.Drawing.Point(112, 808)
        Me.pbLORDATIX_PM_G.Name = "pbLORDATIX_PM_G"
        Me.pbLORDATIX_PM_G.Size = New System.Drawing.Size(76, 32)
        Me.pbLORDATIX_PM_G.TabIndex = 1020
        Me.pbLORDATIX_PM_G.TabStop = False
        '
        'pbLORDATIX_PM_C
        '
        Me.pbLORDATIX_PM_C.BackColor = System.Drawing.Color.Transparent
        Me.pbLORDATIX_PM_C.Image = CType(resources.GetObject("pbLORDATIX_PM_C.Image"), System.Drawing.Image)
        Me.pbLORDATIX_PM_C.Location = New System.Drawing.Point(24, 808)
        Me.pbLORDATIX_PM_C.Name = "pbLORDATIX_PM_C"
        Me.pbLORDATIX_PM_C.Size = New System.Drawing.Size(76, 32)
        Me.pbLORDATIX_PM_C.TabIndex = 1019
        Me.pbLORDATIX_PM_C.TabStop = False
        '
        'pbLORDATIX_RG_G
        '
        Me.pbLORDATIX_RG_G.BackColor = System.Drawing.Color.Transparent
        Me.pbLORDATIX_RG_G.Image = CType(resources.GetObject("pbLORDATIX_RG_G.Image"), System.Drawing.Image)
        Me.pbLORDATIX_RG_G.Location = New System.Drawing.Point(616, 760)
        Me.pbLORDATIX_RG_G.Name = "pbLORDATIX_RG_G"
        Me.pbLORDATIX_RG_G.Size = New System.Drawing.Size(76, 32)
        Me.pbLORDATIX_RG_G.TabIndex = 1018
        Me.pbLORDATIX_RG_G.TabStop = False
        '
        'pbLORDATIX_RG_C
        '
        Me.pbLORDATIX_RG_C.BackColor = System.Drawing.Color.Transparent
        Me.pbLORDATIX_RG_C.Image = CType(resources.GetObject("pbLORDATIX_RG_C.Image"), System.Drawing.Image)
        Me.pbLORDATIX_RG_C.Location = New System.Drawing.Point(528, 760)
        Me.pbLORDATIX_RG_C.Name = "pbLORDATIX_RG_C"
        Me.pbLORDATIX_RG_C.Size = New System.Drawing.Size(76, 32)
        Me.pbLORDATIX_RG_C.TabIndex = 1017
        Me.pbLORDATIX_RG_C.TabStop = False
        '
        'pbLogo_Support
        '
        Me.pbLogo_Support.BackColor = System.Drawing.Color.Transparent
        Me.pbLogo_Support.Image = CType(resources.GetObject("pbLogo_Support.Image"), System.Drawing.Image)
        Me.pbLogo_Support.Location = New System.Drawing.Point(208, 752)
        Me.pbLogo_Support.Name = "pbLogo_Support"
        Me.pbLogo_Support.Size = New System.Drawing.Size(82, 92)
        Me.pbLogo_Support.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo_Support.TabIndex = 1016
        Me.pbLogo_Support.TabStop = False
        '
        'cmdGeneral_B
        '
        Me.cmdGeneral_B.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGeneral_B.ForeColor = System.Drawing.Color.Transparent
        Me.cmdGeneral_B.Image = CType(resources.GetObject("cmdGeneral_B.Image"), System.Drawing.Image)
        Me.cmdGeneral_B.Location = New System.Drawing.Point(288, 768)
        Me.cmdGeneral_B.Name = "cmdGeneral_B"
        Me.cmdGeneral_B.Size = New System.Drawing.Size(96, 32)
        Me.cmdGeneral_B.TabIndex = 1014
        '
        'cmdGuaranty_B
        '
        Me.cmdGuaranty_B.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGuaranty_B.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGuaranty_B.ForeColor = System.Drawing.Color.Transparent
        Me.cmdGuaranty_B.Image = CType(resources.GetObject("cmdGuaranty_B.Image"), System.Drawing.Image)
        Me.cmdGuaranty_B.Location = New System.Drawing.Point(288, 808)
        Me.cmdGuaranty_B.Name = "cmdGuaranty_B"
        Me.cmdGuaranty_B.Size = New System.Drawing.Size(96, 32)
        Me.cmdGuaranty_B.TabIndex = 1015
        '
        'cmdGeneral_G
        '
        Me.cmdGeneral_G.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGeneral_G.ForeColor = System.Drawing.Color.Transparent
        Me.cmdGeneral_G.Image = CType(resources.GetObject("cmdGeneral_G.Image"), System.Drawing.Image)
        Me.cmdGeneral_G.Location = New System.Drawing.Point(384, 768)
        Me.cmdGeneral_G.Name = "cmdGeneral_G"
        Me.cmdGeneral_G.Size = New System.Drawing.Size(96, 32)
        Me.cmdGeneral_G.TabIndex = 1012
        '
        'cmdGuaranty_G
        '
        Me.cmdGuaranty_G.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGuaranty_G.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGuaranty_G.ForeColor = System.Drawing.Color.Transparent
        Me.cmdGuaranty_G.Image = CType(resources.GetObject("cmdGuaranty_G.Image"), System.Drawing.Image)
        Me.cmdGuaranty_G.Location = New System.Drawing.Point(384, 808)
        Me.cmdGuaranty_G.Name = "cmdGuaranty_G"
        Me.cmdGuaranty_G.Size = New System.Drawing.Size(96, 32)
        Me.cmdGuaranty_G.TabIndex = 1013
        '
        'pbCRSResendCxl
        '
        Me.pbCRSResendCxl.BackColor = System.Drawing.Color.Transparent
        Me.pbCRSResendCxl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbCRSResendCxl.ForeColor = System.Drawing.Color.Transparent
        Me.pbCRSResendCxl.Image = CType(resources.GetObject("pbCRSResendCxl.Image"), System.Drawing.Image)
        Me.pbCRSResendCxl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbCRSResendCxl.Location = New System.Drawing.Point(616, 800)
        Me.pbCRSResendCxl.Name = "pbCRSResendCxl"
        Me.pbCRSResendCxl.Size = New System.Drawing.Size(80, 45)
        Me.pbCRSResendCxl.TabIndex = 1011
        '
        'pbCRSResendMod
        '
        Me.pbCRSResendMod.BackColor = System.Drawing.Color.Transparent
        Me.pbCRSResendMod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbCRSResendMod.ForeColor = System.Drawing.Color.Transparent
        Me.pbCRSResendMod.Image = CType(resources.GetObject("pbCRSResendMod.Image"), System.Drawing.Image)
        Me.pbCRSResendMod.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbCRSResendMod.Location = New System.Drawing.Point(528, 800)
        Me.pbCRSResendMod.Name = "pbCRSResendMod"
        Me.pbCRSResendMod.Size = New System.Drawing.Size(80, 45)
        Me.pbCRSResendMod.TabIndex = 1010
        '
        'pbWeb_Off
        '
        Me.pbWeb_Off.BackColor = System.Drawing.Color.Transparent
        Me.pbWeb_Off.Image = CType(resources.GetObject("pbWeb_Off.Image"), System.Drawing.Image)
        Me.pbWeb_Off.Location = New System.Drawing.Point(408, 196)
        Me.pbWeb_Off.Name = "pbWeb_Off"
        Me.pbWeb_Off.Size = New System.Drawing.Size(312, 29)
        Me.pbWeb_Off.TabIndex = 203
        Me.pbWeb_Off.TabStop = False
        '
        'pbLogo_Train
        '
        Me.pbLogo_Train.BackColor = System.Drawing.Color.Transparent
        Me.pbLogo_Train.Image = CType(resources.GetObject("pbLogo_Train.Image"), System.Drawing.Image)
        Me.pbLogo_Train.Location = New System.Drawing.Point(648, 112)
        Me.pbLogo_Train.Name = "pbLogo_Train"
        Me.pbLogo_Train.Size = New System.Drawing.Size(82, 92)
        Me.pbLogo_Train.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo_Train.TabIndex = 1009
        Me.pbLogo_Train.TabStop = False
        '
        'pbLogo
        '
        Me.pbLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbLogo.Image = CType(resources.GetObject("pbLogo.Image"), System.Drawing.Image)
        Me.pbLogo.Location = New System.Drawing.Point(648, 16)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(82, 92)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo.TabIndex = 1008
        Me.pbLogo.TabStop = False
        '
        'pbMessagesPink
        '
        Me.pbMessagesPink.Image = CType(resources.GetObject("pbMessagesPink.Image"), System.Drawing.Image)
        Me.pbMessagesPink.Location = New System.Drawing.Point(128, 768)
        Me.pbMessagesPink.Name = "pbMessagesPink"
        Me.pbMessagesPink.Size = New System.Drawing.Size(96, 32)
        Me.pbMessagesPink.TabIndex = 1007
        Me.pbMessagesPink.TabStop = False
        '
        'pbMessagesBlue
        '
        Me.pbMessagesBlue.Image = CType(resources.GetObject("pbMessagesBlue.Image"), System.Drawing.Image)
        Me.pbMessagesBlue.Location = New System.Drawing.Point(24, 768)
        Me.pbMessagesBlue.Name = "pbMessagesBlue"
        Me.pbMessagesBlue.Size = New System.Drawing.Size(96, 32)
        Me.pbMessagesBlue.TabIndex = 1006
        Me.pbMessagesBlue.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(432, 656)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(80, 72)
        Me.PictureBox1.TabIndex = 231
        Me.PictureBox1.TabStop = False
        '
        'pbLORDATIX_ER_G
        '
        Me.pbLORDATIX_ER_G.BackColor = System.Drawing.Color.Transparent
        Me.pbLORDATIX_ER_G.Image = CType(resources.GetObject("pbLORDATIX_ER_G.Image"), System.Drawing.Image)
        Me.pbLORDATIX_ER_G.Location = New System.Drawing.Point(616, 720)
        Me.pbLORDATIX_ER_G.Name = "pbLORDATIX_ER_G"
        Me.pbLORDATIX_ER_G.Size = New System.Drawing.Size(76, 32)
        Me.pbLORDATIX_ER_G.TabIndex = 230
        Me.pbLORDATIX_ER_G.TabStop = False
        '
        'pbLORDATIX_ER_C
        '
        Me.pbLORDATIX_ER_C.BackColor = System.Drawing.Color.Transparent
        Me.pbLORDATIX_ER_C.Image = CType(resources.GetObject("pbLORDATIX_ER_C.Image"), System.Drawing.Image)
        Me.pbLORDATIX_ER_C.Location = New System.Drawing.Point(528, 720)
        Me.pbLORDATIX_ER_C.Name = "pbLORDATIX_ER_C"
        Me.pbLORDATIX_ER_C.Size = New System.Drawing.Size(76, 32)
        Me.pbLORDATIX_ER_C.TabIndex = 229
        Me.pbLORDATIX_ER_C.TabStop = False
        '
        'pbLORDATIX_LU_G
        '
        Me.pbLORDATIX_LU_G.BackColor = System.Drawing.Color.Transparent
        Me.pbLORDATIX_LU_G.Image = CType(resources.GetObject("pbLORDATIX_LU_G.Image"), System.Drawing.Image)
        Me.pbLORDATIX_LU_G.Location = New System.Drawing.Point(616, 680)
        Me.pbLORDATIX_LU_G.Name = "pbLORDATIX_LU_G"
        Me.pbLORDATIX_LU_G.Size = New System.Drawing.Size(76, 32)
        Me.pbLORDATIX_LU_G.TabIndex = 228
        Me.pbLORDATIX_LU_G.TabStop = False
        '
        'pbLORDATIX_LU_C
        '
        Me.pbLORDATIX_LU_C.BackColor = System.Drawing.Color.Transparent
        Me.pbLORDATIX_LU_C.Image = CType(resources.GetObject("pbLORDATIX_LU_C.Image"), System.Drawing.Image)
        Me.pbLORDATIX_LU_C.Location = New System.Drawing.Point(528, 680)
        Me.pbLORDATIX_LU_C.Name = "pbLORDATIX_LU_C"
        Me.pbLORDATIX_LU_C.Size = New System.Drawing.Size(76, 32)
        Me.pbLORDATIX_LU_C.TabIndex = 227
        Me.pbLORDATIX_LU_C.TabStop = False
        '
        'pbQL_B
        '
        Me.pbQL_B.Image = CType(resources.GetObject("pbQL_B.Image"), System.Drawing.Image)
        Me.pbQL_B.Location = New System.Drawing.Point(432, 536)
        Me.pbQL_B.Name = "pbQL_B"
        Me.pbQL_B.Size = New System.Drawing.Size(80, 32)
        Me.pbQL_B.TabIndex = 222
        Me.pbQL_B.TabStop = False
        '
        'pbQL_G
        '
        Me.pbQL_G.Image = CType(resources.GetObject("pbQL_G.Image"), System.Drawing.Image)
        Me.pbQL_G.Location = New System.Drawing.Point(432, 488)
        Me.pbQL_G.Name = "pbQL_G"
        Me.pbQL_G.Size = New System.Drawing.Size(72, 32)
        Me.pbQL_G.TabIndex = 221
        Me.pbQL_G.TabStop = False
        '
        'pbInfo_B
        '
        Me.pbInfo_B.Image = CType(resources.GetObject("pbInfo_B.Image"), System.Drawing.Image)
        Me.pbInfo_B.Location = New System.Drawing.Point(432, 616)
        Me.pbInfo_B.Name = "pbInfo_B"
        Me.pbInfo_B.Size = New System.Drawing.Size(72, 32)
        Me.pbInfo_B.TabIndex = 220
        Me.pbInfo_B.TabStop = False
        '
        'pbInfo_G
        '
        Me.pbInfo_G.Image = CType(resources.GetObject("pbInfo_G.Image"), System.Drawing.Image)
        Me.pbInfo_G.Location = New System.Drawing.Point(432, 576)
        Me.pbInfo_G.Name = "pbInfo_G"
        Me.pbInfo_G.Size = New System.Drawing.Size(80, 32)
        Me.pbInfo_G.TabIndex = 218
        Me.pbInfo_G.TabStop = False
        '
        'pbReply_G
        '
        Me.pbReply_G.BackColor = System.Drawing.Color.Transparent
        Me.pbReply_G.Image = CType(resources.GetObject("pbReply_G.Image"), System.Drawing.Image)
        Me.pbReply_G.Location = New System.Drawing.Point(616, 640)
        Me.pbReply_G.Name = "pbReply_G"
        Me.pbReply_G.Size = New System.Drawing.Size(76, 32)
        Me.pbReply_G.TabIndex = 217
        Me.pbReply_G.TabStop = False
        '
        'pbReply_C
        '
        Me.pbReply_C.BackColor = System.Drawing.Color.Transparent
        Me.pbReply_C.Image = CType(resources.GetObject("pbReply_C.Image"), System.Drawing.Image)
        Me.pbReply_C.Location = New System.Drawing.Point(528, 640)
        Me.pbReply_C.Name = "pbReply_C"
        Me.pbReply_C.Size = New System.Drawing.Size(76, 32)
        Me.pbReply_C.TabIndex = 216
        Me.pbReply_C.TabStop = False
        '
        'pbUpd_G
        '
        Me.pbUpd_G.BackColor = System.Drawing.Color.Transparent
        Me.pbUpd_G.Image = CType(resources.GetObject("pbUpd_G.Image"), System.Drawing.Image)
        Me.pbUpd_G.Location = New System.Drawing.Point(616, 600)
        Me.pbUpd_G.Name = "pbUpd_G"
        Me.pbUpd_G.Size = New System.Drawing.Size(76, 32)
        Me.pbUpd_G.TabIndex = 215
        Me.pbUpd_G.TabStop = False
        '
        'pbUpd_C
        '
        Me.pbUpd_C.BackColor = System.Drawing.Color.Transparent
        Me.pbUpd_C.Image = CType(resources.GetObject("pbUpd_C.Image"), System.Drawing.Image)
        Me.pbUpd_C.Location = New System.Drawing.Point(528, 600)
        Me.pbUpd_C.Name = "pbUpd_C"
        Me.pbUpd_C.Size = New System.Drawing.Size(76, 32)
        Me.pbUpd_C.TabIndex = 214
        Me.pbUpd_C.TabStop = False
        '
        'pbPrint2_G
        '
        Me.pbPrint2_G.BackColor = System.Drawing.Color.Transparent
        Me.pbPrint2_G.Image = CType(resources.GetObject("pbPrint2_G.Image"), System.Drawing.Image)
        Me.pbPrint2_G.Location = New System.Drawing.Point(616, 560)
        Me.pbPrint2_G.Name = "pbPrint2_G"
        Me.pbPrint2_G.Size = New System.Drawing.Size(76, 32)
        Me.pbPrint2_G.TabIndex = 213
        Me.pbPrint2_G.TabStop = False
        '
        'pbPrint2_C
        '
        Me.pbPrint2_C.BackColor = System.Drawing.Color.Transparent
        Me.pbPrint2_C.Image = CType(resources.GetObject("pbPrint2_C.Image"), System.Drawing.Image)
        Me.pbPrint2_C.Location = New System.Drawing.Point(528, 560)
        Me.pbPrint2_C.Name = "pbPrint2_C"
        Me.pbPrint2_C.Size = New System.Drawing.Size(76, 32)
        Me.pbPrint2_C.TabIndex = 212
        Me.pbPrint2_C.TabStop = False
        '
        'pbNew_tiny
        '
        Me.pbNew_tiny.Image = CType(resources.GetObject("pbNew_tiny.Image"), System.Drawing.Image)
        Me.pbNew_tiny.Location = New System.Drawing.Point(432, 456)
        Me.pbNew_tiny.Name = "pbNew_tiny"
        Me.pbNew_tiny.Size = New System.Drawing.Size(59, 20)
        Me.pbNew_tiny.TabIndex = 211
        Me.pbNew_tiny.TabStop = False
        '
        'pbCopy_G
        '
        Me.pbCopy_G.BackColor = System.Drawing.Color.Transparent
        Me.pbCopy_G.Image = CType(resources.GetObject("pbCopy_G.Image"), System.Drawing.Image)
        Me.pbCopy_G.Location = New System.Drawing.Point(616, 280)
        Me.pbCopy_G.Name = "pbCopy_G"
        Me.pbCopy_G.Size = New System.Drawing.Size(76, 32)
        Me.pbCopy_G.TabIndex = 210
        Me.pbCopy_G.TabStop = False
        '
        'pbCopy_C
        '
        Me.pbCopy_C.BackColor = System.Drawing.Color.Transparent
        Me.pbCopy_C.Image = CType(resources.GetObject("pbCopy_C.Image"), System.Drawing.Image)
        Me.pbCopy_C.Location = New System.Drawing.Point(528, 280)
        Me.pbCopy_C.Name = "pbCopy_C"
        Me.pbCopy_C.Size = New System.Drawing.Size(76, 32)
        Me.pbCopy_C.TabIndex = 209
        Me.pbCopy_C.TabStop = False
        '
        'pbRemove
        '
        Me.pbRemove.Image = CType(resources.GetObject("pbRemove.Image"), System.Drawing.Image)
        Me.pbRemove.Location = New System.Drawing.Point(432, 424)
        Me.pbRemove.Name = "pbRemove"
        Me.pbRemove.Size = New System.Drawing.Size(59, 20)
        Me.pbRemove.TabIndex = 208
        Me.pbRemove.TabStop = False
        '
        'pbDetail_tiny
        '
        Me.pbDetail_tiny.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbDetail_tiny.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.pbDetail_tiny.ForeColor = System.Drawing.Color.Transparent
        Me.pbDetail_tiny.Image = CType(resources.GetObject("pbDetail_tiny.Image"), System.Drawing.Image)
        Me.pbDetail_tiny.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbDetail_tiny.Location = New System.Drawing.Point(432, 392)
        Me.pbDetail_tiny.Name = "pbDetail_tiny"
        Me.pbDetail_tiny.Size = New System.Drawing.Size(59, 20)
        Me.pbDetail_tiny.TabIndex = 207
        Me.pbDetail_tiny.TabStop = False
        '
        'pbDetail_B
        '
        Me.pbDetail_B.Image = CType(resources.GetObject("pbDetail_B.Image"), System.Drawing.Image)
        Me.pbDetail_B.Location = New System.Drawing.Point(416, 328)
        Me.pbDetail_B.Name = "pbDetail_B"
        Me.pbDetail_B.Size = New System.Drawing.Size(88, 48)
        Me.pbDetail_B.TabIndex = 206
        Me.pbDetail_B.TabStop = False
        '
        'pbDetail_G
        '
        Me.pbDetail_G.Image = CType(resources.GetObject("pbDetail_G.Image"), System.Drawing.Image)
        Me.pbDetail_G.Location = New System.Drawing.Point(416, 272)
        Me.pbDetail_G.Name = "pbDetail_G"
        Me.pbDetail_G.Size = New System.Drawing.Size(88, 48)
        Me.pbDetail_G.TabIndex = 205
        Me.pbDetail_G.TabStop = False
        '
        'pb1_On
        '
        Me.pb1_On.BackColor = System.Drawing.Color.Transparent
        Me.pb1_On.Image = CType(resources.GetObject("pb1_On.Image"), System.Drawing.Image)
        Me.pb1_On.Location = New System.Drawing.Point(212, 24)
        Me.pb1_On.Name = "pb1_On"
        Me.pb1_On.Size = New System.Drawing.Size(188, 88)
        Me.pb1_On.TabIndex = 182
        Me.pb1_On.TabStop = False
        '
        'pb1_Off
        '
        Me.pb1_Off.BackColor = System.Drawing.Color.Transparent
        Me.pb1_Off.Image = CType(resources.GetObject("pb1_Off.Image"), System.Drawing.Image)
        Me.pb1_Off.Location = New System.Drawing.Point(20, 24)
        Me.pb1_Off.Name = "pb1_Off"
        Me.pb1_Off.Size = New System.Drawing.Size(188, 88)
        Me.pb1_Off.TabIndex = 181
        Me.pb1_Off.TabStop = False
        '
        'pb2_Off
        '
        Me.pb2_Off.BackColor = System.Drawing.Color.Transparent
        Me.pb2_Off.Image = CType(resources.GetObject("pb2_Off.Image"), System.Drawing.Image)
        Me.pb2_Off.Location = New System.Drawing.Point(20, 112)
        Me.pb2_Off.Name = "pb2_Off"
        Me.pb2_Off.Size = New System.Drawing.Size(188, 88)
        Me.pb2_Off.TabIndex = 183
        Me.pb2_Off.TabStop = False
        '
        'pb5_On
        '
        Me.pb5_On.BackColor = System.Drawing.Color.Transparent
        Me.pb5_On.Image = CType(resources.GetObject("pb5_On.Image"), System.Drawing.Image)
        Me.pb5_On.Location = New System.Drawing.Point(212, 388)
        Me.pb5_On.Name = "pb5_On"
        Me.pb5_On.Size = New System.Drawing.Size(188, 88)
        Me.pb5_On.TabIndex = 190
        Me.pb5_On.TabStop = False
        '
        'pb5_Off
        '
        Me.pb5_Off.BackColor = System.Drawing.Color.Transparent
        Me.pb5_Off.Image = CType(resources.GetObject("pb5_Off.Image"), System.Drawing.Image)
        Me.pb5_Off.Location = New System.Drawing.Point(20, 388)
        Me.pb5_Off.Name = "pb5_Off"
        Me.pb5_Off.Size = New System.Drawing.Size(188, 88)
        Me.pb5_Off.TabIndex = 189
        Me.pb5_Off.TabStop = False
        '
        'pb4_On
        '
        Me.pb4_On.BackColor = System.Drawing.Color.Transparent
        Me.pb4_On.Image = CType(resources.GetObject("pb4_On.Image"), System.Drawing.Image)
        Me.pb4_On.Location = New System.Drawing.Point(212, 296)
        Me.pb4_On.Name = "pb4_On"
        Me.pb4_On.Size = New System.Drawing.Size(188, 88)
        Me.pb4_On.TabIndex = 188
        Me.pb4_On.TabStop = False
        '
        'pb4_Off
        '
        Me.pb4_Off.BackColor = System.Drawing.Color.Transparent
        Me.pb4_Off.Image = CType(resources.GetObject("pb4_Off.Image"), System.Drawing.Image)
        Me.pb4_Off.Location = New System.Drawing.Point(20, 296)
        Me.pb4_Off.Name = "pb4_Off"
        Me.pb4_Off.Size = New System.Drawing.Size(188, 88)
        Me.pb4_Off.TabIndex = 187
        Me.pb4_Off.TabStop = False
        '
        'pb3_On
        '
        Me.pb3_On.BackColor = System.Drawing.Color.Transparent
        Me.pb3_On.Image = CType(resources.GetObject("pb3_On.Image"), System.Drawing.Image)
        Me.pb3_On.Location = New System.Drawing.Point(212, 204)
        Me.pb3_On.Name = "pb3_On"
        Me.pb3_On.Size = New System.Drawing.Size(188, 88)
        Me.pb3_On.TabIndex = 186
        Me.pb3_On.TabStop = False
        '
        'pb3_Off
        '
        Me.pb3_Off.BackColor = System.Drawing.Color.Transparent
        Me.pb3_Off.Image = CType(resources.GetObject("pb3_Off.Image"), System.Drawing.Image)
        Me.pb3_Off.Location = New System.Drawing.Point(20, 204)
        Me.pb3_Off.Name = "pb3_Off"
        Me.pb3_Off.Size = New System.Drawing.Size(188, 88)
        Me.pb3_Off.TabIndex = 185
        Me.pb3_Off.TabStop = False
        '
        'pb2_On
        '
        Me.pb2_On.BackColor = System.Drawing.Color.Transparent
        Me.pb2_On.Image = CType(resources.GetObject("pb2_On.Image"), System.Drawing.Image)
        Me.pb2_On.Location = New System.Drawing.Point(212, 112)
        Me.pb2_On.Name = "pb2_On"
        Me.pb2_On.Size = New System.Drawing.Size(188, 88)
        Me.pb2_On.TabIndex = 184
        Me.pb2_On.TabStop = False
        '
        'pb6_Off
        '
        Me.pb6_Off.BackColor = System.Drawing.Color.Transparent
        Me.pb6_Off.Image = CType(resources.GetObject("pb6_Off.Image"), System.Drawing.Image)
        Me.pb6_Off.Location = New System.Drawing.Point(20, 480)
        Me.pb6_Off.Name = "pb6_Off"
        Me.pb6_Off.Size = New System.Drawing.Size(188, 88)
        Me.pb6_Off.TabIndex = 191
        Me.pb6_Off.TabStop = False
        '
        'pb6_On
        '
        Me.pb6_On.BackColor = System.Drawing.Color.Transparent
        Me.pb6_On.Image = CType(resources.GetObject("pb6_On.Image"), System.Drawing.Image)
        Me.pb6_On.Location = New System.Drawing.Point(212, 480)
        Me.pb6_On.Name = "pb6_On"
        Me.pb6_On.Size = New System.Drawing.Size(188, 88)
        Me.pb6_On.TabIndex = 192
        Me.pb6_On.TabStop = False
        '
        'pb7_Off
        '
        Me.pb7_Off.BackColor = System.Drawing.Color.Transparent
        Me.pb7_Off.Image = CType(resources.GetObject("pb7_Off.Image"), System.Drawing.Image)
        Me.pb7_Off.Location = New System.Drawing.Point(20, 572)
        Me.pb7_Off.Name = "pb7_Off"
        Me.pb7_Off.Size = New System.Drawing.Size(188, 88)
        Me.pb7_Off.TabIndex = 193
        Me.pb7_Off.TabStop = False
        '
        'pb7_On
        '
        Me.pb7_On.BackColor = System.Drawing.Color.Transparent
        Me.pb7_On.Image = CType(resources.GetObject("pb7_On.Image"), System.Drawing.Image)
        Me.pb7_On.Location = New System.Drawing.Point(212, 572)
        Me.pb7_On.Name = "pb7_On"
        Me.pb7_On.Size = New System.Drawing.Size(188, 88)
        Me.pb7_On.TabIndex = 194
        Me.pb7_On.TabStop = False
        '
        'pb8_Off
        '
        Me.pb8_Off.BackColor = System.Drawing.Color.Transparent
        Me.pb8_Off.Image = CType(resources.GetObject("pb8_Off.Image"), System.Drawing.Image)
        Me.pb8_Off.Location = New System.Drawing.Point(20, 664)
        Me.pb8_Off.Name = "pb8_Off"
        Me.pb8_Off.Size = New System.Drawing.Size(188, 88)
        Me.pb8_Off.TabIndex = 195
        Me.pb8_Off.TabStop = False
        '
        'pb8_On
        '
        Me.pb8_On.BackColor = System.Drawing.Color.Transparent
        Me.pb8_On.Image = CType(resources.GetObject("pb8_On.Image"), System.Drawing.Image)
        Me.pb8_On.Location = New System.Drawing.Point(212, 664)
        Me.pb8_On.Name = "pb8_On"
        Me.pb8_On.Size = New System.Drawing.Size(188, 88)
        Me.pb8_On.TabIndex = 196
        Me.pb8_On.TabStop = False
        '
        'pbLogin_Off
        '
        Me.pbLogin_Off.BackColor = System.Drawing.Color.Transparent
        Me.pbLogin_Off.Image = CType(resources.GetObject("pbLogin_Off.Image"), System.Drawing.Image)
        Me.pbLogin_Off.Location = New System.Drawing.Point(408, 24)
        Me.pbLogin_Off.Name = "pbLogin_Off"
        Me.pbLogin_Off.Size = New System.Drawing.Size(112, 52)
        Me.pbLogin_Off.TabIndex = 197
        Me.pbLogin_Off.TabStop = False
        '
        'pbLogin_On
        '
        Me.pbLogin_On.BackColor = System.Drawing.Color.Transparent
        Me.pbLogin_On.Image = CType(resources.GetObject("pbLogin_On.Image"), System.Drawing.Image)
        Me.pbLogin_On.Location = New System.Drawing.Point(528, 24)
        Me.pbLogin_On.Name = "pbLogin_On"
        Me.pbLogin_On.Size = New System.Drawing.Size(112, 52)
        Me.pbLogin_On.TabIndex = 198
        Me.pbLogin_On.TabStop = False
        '
        'pbLogoff_Off
        '
        Me.pbLogoff_Off.BackColor = System.Drawing.Color.Transparent
        Me.pbLogoff_Off.Image = CType(resources.GetObject("pbLogoff_Off.Image"), System.Drawing.Image)
        Me.pbLogoff_Off.Location = New System.Drawing.Point(408, 80)
        Me.pbLogoff_Off.Name = "pbLogoff_Off"
        Me.pbLogoff_Off.Size = New System.Drawing.Size(112, 52)
        Me.pbLogoff_Off.TabIndex = 199
        Me.pbLogoff_Off.TabStop = False
        '
        'pbLogoff_On
        '
        Me.pbLogoff_On.BackColor = System.Drawing.Color.Transparent
        Me.pbLogoff_On.Image = CType(resources.GetObject("pbLogoff_On.Image"), System.Drawing.Image)
        Me.pbLogoff_On.Location = New System.Drawing.Point(528, 80)
        Me.pbLogoff_On.Name = "pbLogoff_On"
        Me.pbLogoff_On.Size = New System.Drawing.Size(112, 52)
        Me.pbLogoff_On.TabIndex = 200
        Me.pbLogoff_On.TabStop = False
        '
        'pbExit_Off
        '
        Me.pbExit_Off.BackColor = System.Drawing.Color.Transparent
        Me.pbExit_Off.Image = CType(resources.GetObject("pbExit_Off.Image"), System.Drawing.Image)
        Me.pbExit_Off.Location = New System.Drawing.Point(408, 132)
        Me.pbExit_Off.Name = "pbExit_Off"
        Me.pbExit_Off.Size = New System.Drawing.Size(112, 52)
        Me.pbExit_Off.TabIndex = 201
        Me.pbExit_Off.TabStop = False
        '
        'pbExit_On
        '
        Me.pbExit_On.BackColor = System.Drawing.Color.Transparent
        Me.pbExit_On.Image = CType(resources.GetObject("pbExit_On.Image"), System.Drawing.Image)
        Me.pbExit_On.Location = New System.Drawing.Point(528, 132)
        Me.pbExit_On.Name = "pbExit_On"
        Me.pbExit_On.Size = New System.Drawing.Size(112, 52)
        Me.pbExit_On.TabIndex = 202
        Me.pbExit_On.TabStop = False
        '
        'pbWeb_On
        '
        Me.pbWeb_On.BackColor = System.Drawing.Color.Transparent
        Me.pbWeb_On.Image = CType(resources.GetObject("pbWeb_On.Image"), System.Drawing.Image)
        Me.pbWeb_On.Location = New System.Drawing.Point(408, 232)
        Me.pbWeb_On.Name = "pbWeb_On"
        Me.pbWeb_On.Size = New System.Drawing.Size(312, 29)
        Me.pbWeb_On.TabIndex = 204
        Me.pbWeb_On.TabStop = False
        '
        'pbCancel_Blue
        '
        Me.pbCancel_Blue.Image = CType(resources.GetObject("pbCancel_Blue.Image"), System.Drawing.Image)
        Me.pbCancel_Blue.Location = New System.Drawing.Point(528, 315)
        Me.pbCancel_Blue.Name = "pbCancel_Blue"
        Me.pbCancel_Blue.Size = New System.Drawing.Size(76, 32)
        Me.pbCancel_Blue.TabIndex = 171
        Me.pbCancel_Blue.TabStop = False
        '
        'pbCancel_Grey
        '
        Me.pbCancel_Grey.Image = CType(resources.GetObject("pbCancel_Grey.Image"), System.Drawing.Image)
        Me.pbCancel_Grey.Location = New System.Drawing.Point(616, 315)
        Me.pbCancel_Grey.Name = "pbCancel_Grey"
        Me.pbCancel_Grey.Size = New System.Drawing.Size(76, 32)
        Me.pbCancel_Grey.TabIndex = 170
        Me.pbCancel_Grey.TabStop = False
        '
        'pbOK_Blue
        '
        Me.pbOK_Blue.Image = CType(resources.GetObject("pbOK_Blue.Image"), System.Drawing.Image)
        Me.pbOK_Blue.Location = New System.Drawing.Point(528, 350)
        Me.pbOK_Blue.Name = "pbOK_Blue"
        Me.pbOK_Blue.Size = New System.Drawing.Size(76, 32)
        Me.pbOK_Blue.TabIndex = 173
        Me.pbOK_Blue.TabStop = False
        '
        'pbOK_Grey
        '
        Me.pbOK_Grey.Image = CType(resources.GetObject("pbOK_Grey.Image"), System.Drawing.Image)
        Me.pbOK_Grey.Location = New System.Drawing.Point(616, 350)
        Me.pbOK_Grey.Name = "pbOK_Grey"
        Me.pbOK_Grey.Size = New System.Drawing.Size(76, 32)
        Me.pbOK_Grey.TabIndex = 172
        Me.pbOK_Grey.TabStop = False
        '
        'pbReload_C
        '
        Me.pbReload_C.BackColor = System.Drawing.Color.Transparent
        Me.pbReload_C.Image = CType(resources.GetObject("pbReload_C.Image"), System.Drawing.Image)
        Me.pbReload_C.Location = New System.Drawing.Point(528, 525)
        Me.pbReload_C.Name = "pbReload_C"
        Me.pbReload_C.Size = New System.Drawing.Size(76, 32)
        Me.pbReload_C.TabIndex = 142
        Me.pbReload_C.TabStop = False
        '
        'pbReload_G
        '
        Me.pbReload_G.BackColor = System.Drawing.Color.Transparent
        Me.pbReload_G.Image = CType(resources.GetObject("pbReload_G.Image"), System.Drawing.Image)
        Me.pbReload_G.Location = New System.Drawing.Point(616, 525)
        Me.pbReload_G.Name = "pbReload_G"
        Me.pbReload_G.Size = New System.Drawing.Size(76, 32)
        Me.pbReload_G.TabIndex = 141
        Me.pbReload_G.TabStop = False
        '
        'pbClose_C
        '
        Me.pbClose_C.BackColor = System.Drawing.Color.Transparent
        Me.pbClose_C.Image = CType(resources.GetObject("pbClose_C.Image"), System.Drawing.Image)
        Me.pbClose_C.Location = New System.Drawing.Point(528, 490)
        Me.pbClose_C.Name = "pbClose_C"
        Me.pbClose_C.Size = New System.Drawing.Size(76, 32)
        Me.pbClose_C.TabIndex = 140
        Me.pbClose_C.TabStop = False
        '
        'pbClose_G
        '
        Me.pbClose_G.BackColor = System.Drawing.Color.Transparent
        Me.pbClose_G.Image = CType(resources.GetObject("pbClose_G.Image"), System.Drawing.Image)
        Me.pbClose_G.Location = New System.Drawing.Point(616, 490)
        Me.pbClose_G.Name = "pbClose_G"
        Me.pbClose_G.Size = New System.Drawing.Size(76, 32)
        Me.pbClose_G.TabIndex = 139
        Me.pbClose_G.TabStop = False
        '
        'pbSave_C
        '
        Me.pbSave_C.BackColor = System.Drawing.Color.Transparent
        Me.pbSave_C.Image = CType(resources.GetObject("pbSave_C.Image"), System.Drawing.Image)
        Me.pbSave_C.Location = New System.Drawing.Point(528, 455)
        Me.pbSave_C.Name = "pbSave_C"
        Me.pbSave_C.Size = New System.Drawing.Size(76, 32)
        Me.pbSave_C.TabIndex = 138
        Me.pbSave_C.TabStop = False
        '
        'pbSave_G
        '
        Me.pbSave_G.BackColor = System.Drawing.Color.Transparent
        Me.pbSave_G.Image = CType(resources.GetObject("pbSave_G.Image"), System.Drawing.Image)
        Me.pbSave_G.Location = New System.Drawing.Point(616, 455)
        Me.pbSave_G.Name = "pbSave_G"
        Me.pbSave_G.Size = New System.Drawing.Size(76, 32)
        Me.pbSave_G.TabIndex = 137
        Me.pbSave_G.TabStop = False
        '
        'pbDel_C
        '
        Me.pbDel_C.BackColor = System.Drawing.Color.Transparent
        Me.pbDel_C.Image = CType(resources.GetObject("pbDel_C.Image"), System.Drawing.Image)
        Me.pbDel_C.Location = New System.Drawing.Point(528, 420)
        Me.pbDel_C.Name = "pbDel_C"
        Me.pbDel_C.Size = New System.Drawing.Size(76, 32)
        Me.pbDel_C.TabIndex = 136
        Me.pbDel_C.TabStop = False
        '
        'pbAdd_G
        '
        Me.pbAdd_G.BackColor = System.Drawing.Color.Transparent
        Me.pbAdd_G.Image = CType(resources.GetObject("pbAdd_G.Image"), System.Drawing.Image)
        Me.pbAdd_G.Location = New System.Drawing.Point(616, 385)
        Me.pbAdd_G.Name = "pbAdd_G"
        Me.pbAdd_G.Size = New System.Drawing.Size(76, 32)
        Me.pbAdd_G.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbAdd_G.TabIndex = 135
        Me.pbAdd_G.TabStop = False
        '
        'pbDel_G
        '
        Me.pbDel_G.BackColor = System.Drawing.Color.Transparent
        Me.pbDel_G.Image = CType(resources.GetObject("pbDel_G.Image"), System.Drawing.Image)
        Me.pbDel_G.Location = New System.Drawing.Point(616, 420)
        Me.pbDel_G.Name = "pbDel_G"
        Me.pbDel_G.Size = New System.Drawing.Size(76, 32)
        Me.pbDel_G.TabIndex = 134
        Me.pbDel_G.TabStop = False
        '
        'pbAdd_C
        '
        Me.pbAdd_C.BackColor = System.Drawing.Color.Transparent
        Me.pbAdd_C.Image = CType(resources.GetObject("pbAdd_C.Image"), System.Drawing.Image)
        Me.pbAdd_C.Location = New System.Drawing.Point(528, 385)
        Me.pbAdd_C.Name = "pbAdd_C"
        Me.pbAdd_C.Size = New System.Drawing.Size(76, 32)
        Me.pbAdd_C.TabIndex = 133
        Me.pbAdd_C.TabStop = False
        '
        'pbManualYield_G
        '
        Me.pbManualYield_G.Image = CType(resources.GetObject("pbManualYield_G.Image"), System.Drawing.Image)
        Me.pbManualYield_G.Location = New System.Drawing.Point(104, 736)
        Me.pbManualYield_G.Name = "pbManualYield_G"
        Me.pbManualYield_G.Size = New System.Drawing.Size(90, 45)
        Me.pbManualYield_G.TabIndex = 1013
        Me.pbManualYield_G.TabStop = False
        '
        'pbManualYield_C
        '
        Me.pbManualYield_C.Image = CType(resources.GetObject("pbManualYield_C.Image"), System.Drawing.Image)
        Me.pbManualYield_C.Location = New System.Drawing.Point(8, 736)
        Me.pbManualYield_C.Name = "pbManualYield_C"
        Me.pbManualYield_C.Size = New System.Drawing.Size(90, 45)
        Me.pbManualYield_C.TabIndex = 1012
        Me.pbManualYield_C.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pbPeak_G)
        Me.GroupBox2.Controls.Add(Me.pbPeak_C)
        Me.GroupBox2.Controls.Add(Me.pbProcess_G)
        Me.GroupBox2.Controls.Add(Me.pbProcess_C)
        Me.GroupBox2.Controls.Add(Me.pbErrLog_G)
        Me.GroupBox2.Controls.Add(Me.pbErrLog_C)
        Me.GroupBox2.Controls.Add(Me.pbAssignAll_G)
        Me.GroupBox2.Controls.Add(Me.pbPendingMSG_G)
        Me.GroupBox2.Controls.Add(Me.pbPendingMSG_B)
        Me.GroupBox2.Controls.Add(Me.pbNewMSG_G)
        Me.GroupBox2.Controls.Add(Me.pbNewMSG_B)
        Me.GroupBox2.Controls.Add(Me.pbRefresh_G)
        Me.GroupBox2.Controls.Add(Me.pbRefresh_C)
        Me.GroupBox2.Controls.Add(Me.pbOK_G)
        Me.GroupBox2.Controls.Add(Me.pbOK_C)
        Me.GroupBox2.Controls.Add(Me.pbInter_G)
        Me.GroupBox2.Controls.Add(Me.pbInter_C)
        Me.GroupBox2.Controls.Add(Me.pbLDAC_G)
        Me.GroupBox2.Controls.Add(Me.pbLDAC_C)
        Me.GroupBox2.Controls.Add(Me.pbLocalPrefix_G)
        Me.GroupBox2.Controls.Add(Me.pbLocalPrefix_C)
        Me.GroupBox2.Controls.Add(Me.pbSetup_G)
        Me.GroupBox2.Controls.Add(Me.pbSetup_C)
        Me.GroupBox2.Controls.Add(Me.pbUpdate_G)
        Me.GroupBox2.Controls.Add(Me.pbUpdate_C)
        Me.GroupBox2.Controls.Add(Me.pbMonCom_G)
        Me.GroupBox2.Controls.Add(Me.pbMonCom_C)
        Me.GroupBox2.Controls.Add(Me.pbReadMSG_B)
        Me.GroupBox2.Controls.Add(Me.pbReadMSG_G)
        Me.GroupBox2.Controls.Add(Me.pbAssignAll_B)
        Me.GroupBox2.Controls.Add(Me.pbManualYield_G)
        Me.GroupBox2.Controls.Add(Me.pbManualYield_C)
        Me.GroupBox2.Location = New System.Drawing.Point(936, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(208, 848)
        Me.GroupBox2.TabIndex = 158
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Device Interfaces"
        '
        'pbPeak_G
        '
        Me.pbPeak_G.Image = CType(resources.GetObject("pbPeak_G.Image"), System.Drawing.Image)
        Me.pbPeak_G.Location = New System.Drawing.Point(104, 792)
        Me.pbPeak_G.Name = "pbPeak_G"
        Me.pbPeak_G.Size = New System.Drawing.Size(90, 45)
        Me.pbPeak_G.TabIndex = 1015
        Me.pbPeak_G.TabStop = False
        '
        'pbPeak_C
        '
        Me.pbPeak_C.Image = CType(resources.GetObject("pbPeak_C.Image"), System.Drawing.Image)
        Me.pbPeak_C.Location = New System.Drawing.Point(8, 792)
        Me.pbPeak_C.Name = "pbPeak_C"
        Me.pbPeak_C.Size = New System.Drawing.Size(90, 45)
        Me.pbPeak_C.TabIndex = 1014
        Me.pbPeak_C.TabStop = False
        '
        'pbProcess_G
        '
        Me.pbProcess_G.BackColor = System.Drawing.Color.Transparent
        Me.pbProcess_G.Image = CType(resources.GetObject("pbProcess_G.Image"), System.Drawing.Image)
        Me.pbProcess_G.Location = New System.Drawing.Point(104, 680)
        Me.pbProcess_G.Name = "pbProcess_G"
        Me.pbProcess_G.Size = New System.Drawing.Size(92, 44)
        Me.pbProcess_G.TabIndex = 215
        Me.pbProcess_G.TabStop = False
        '
        'pbProcess_C
        '
        Me.pbProcess_C.BackColor = System.Drawing.Color.Transparent
        Me.pbProcess_C.Image = CType(resources.GetObject("pbProcess_C.Image"), System.Drawing.Image)
        Me.pbProcess_C.Location = New System.Drawing.Point(8, 680)
        Me.pbProcess_C.Name = "pbProcess_C"
        Me.pbProcess_C.Size = New System.Drawing.Size(92, 44)
        Me.pbProcess_C.TabIndex = 214
        Me.pbProcess_C.TabStop = False
        '
        'pbErrLog_G
        '
        Me.pbErrLog_G.BackColor = System.Drawing.Color.Transparent
        Me.pbErrLog_G.Image = CType(resources.GetObject("pbErrLog_G.Image"), System.Drawing.Image)
        Me.pbErrLog_G.Location = New System.Drawing.Point(104, 624)
        Me.pbErrLog_G.Name = "pbErrLog_G"
        Me.pbErrLog_G.Size = New System.Drawing.Size(92, 44)
        Me.pbErrLog_G.TabIndex = 213
        Me.pbErrLog_G.TabStop = False
        '
        'pbErrLog_C
        '
        Me.pbErrLog_C.BackColor = System.Drawing.Color.Transparent
        Me.pbErrLog_C.Image = CType(resources.GetObject("pbErrLog_C.Image"), System.Drawing.Image)
        Me.pbErrLog_C.Location = New System.Drawing.Point(8, 624)
        Me.pbErrLog_C.Name = "pbErrLog_C"
        Me.pbErrLog_C.Size = New System.Drawing.Size(92, 44)
        Me.pbErrLog_C.TabIndex = 212
        Me.pbErrLog_C.TabStop = False
        '
        'pbAssignAll_G
        '
        Me.pbAssignAll_G.Image = CType(resources.GetObject("pbAssignAll_G.Image"), System.Drawing.Image)
        Me.pbAssignAll_G.Location = New System.Drawing.Point(104, 568)
        Me.pbAssignAll_G.Name = "pbAssignAll_G"
        Me.pbAssignAll_G.Size = New System.Drawing.Size(92, 44)
        Me.pbAssignAll_G.TabIndex = 211
        Me.pbAssignAll_G.TabStop = False
        '
        'pbPendingMSG_G
        '
        Me.pbPendingMSG_G.Image = CType(resources.GetObject("pbPendingMSG_G.Image"), System.Drawing.Image)
        Me.pbPendingMSG_G.Location = New System.Drawing.Point(104, 464)
        Me.pbPendingMSG_G.Name = "pbPendingMSG_G"
        Me.pbPendingMSG_G.Size = New System.Drawing.Size(92, 44)
        Me.pbPendingMSG_G.TabIndex = 162
        Me.pbPendingMSG_G.TabStop = False
        '
        'pbPendingMSG_B
        '
        Me.pbPendingMSG_B.Image = CType(resources.GetObject("pbPendingMSG_B.Image"), System.Drawing.Image)
        Me.pbPendingMSG_B.Location = New System.Drawing.Point(8, 464)
        Me.pbPendingMSG_B.Name = "pbPendingMSG_B"
        Me.pbPendingMSG_B.Size = New System.Drawing.Size(92, 44)
        Me.pbPendingMSG_B.TabIndex = 161
        Me.pbPendingMSG_B.TabStop = False
        '
        'pbNewMSG_G
        '
        Me.pbNewMSG_G.Image = CType(resources.GetObject("pbNewMSG_G.Image"), System.Drawing.Image)
        Me.pbNewMSG_G.Location = New System.Drawing.Point(104, 408)
        Me.pbNewMSG_G.Name = "pbNewMSG_G"
        Me.pbNewMSG_G.Size = New System.Drawing.Size(92, 44)
        Me.pbNewMSG_G.TabIndex = 160
        Me.pbNewMSG_G.TabStop = False
        '
        'pbNewMSG_B
        '
        Me.pbNewMSG_B.Image = CType(resources.GetObject("pbNewMSG_B.Image"), System.Drawing.Image)
        Me.pbNewMSG_B.Location = New System.Drawing.Point(8, 408)
        Me.pbNewMSG_B.Name = "pbNewMSG_B"
        Me.pbNewMSG_B.Size = New System.Drawing.Size(92, 44)
        Me.pbNewMSG_B.TabIndex = 159
        Me.pbNewMSG_B.TabStop = False
        '
        'pbRefresh_G
        '
        Me.pbRefresh_G.BackColor = System.Drawing.Color.Transparent
        Me.pbRefresh_G.Image = CType(resources.GetObject("pbRefresh_G.Image"), System.Drawing.Image)
        Me.pbRefresh_G.Location = New System.Drawing.Point(104, 352)
        Me.pbRefresh_G.Name = "pbRefresh_G"
        Me.pbRefresh_G.Size = New System.Drawing.Size(92, 44)
        Me.pbRefresh_G.TabIndex = 158
        Me.pbRefresh_G.TabStop = False
        '
        'pbRefresh_C
        '
        Me.pbRefresh_C.BackColor = System.Drawing.Color.Transparent
        Me.pbRefresh_C.Image = CType(resources.GetObject("pbRefresh_C.Image"), System.Drawing.Image)
        Me.pbRefresh_C.Location = New System.Drawing.Point(8, 352)
        Me.pbRefresh_C.Name = "pbRefresh_C"
        Me.pbRefresh_C.Size = New System.Drawing.Size(92, 44)
        Me.pbRefresh_C.TabIndex = 157
        Me.pbRefresh_C.TabStop = False
        '
        'pbOK_G
        '
        Me.pbOK_G.BackColor = System.Drawing.Color.Transparent
        Me.pbOK_G.Image = CType(resources.GetObject("pbOK_G.Image"), System.Drawing.Image)
        Me.pbOK_G.Location = New System.Drawing.Point(104, 304)
        Me.pbOK_G.Name = "pbOK_G"
        Me.pbOK_G.Size = New System.Drawing.Size(92, 44)
        Me.pbOK_G.TabIndex = 156
        Me.pbOK_G.TabStop = False
        '
        'pbOK_C
        '
        Me.pbOK_C.BackColor = System.Drawing.Color.Transparent
        Me.pbOK_C.Image = CType(resources.GetObject("pbOK_C.Image"), System.Drawing.Image)
        Me.pbOK_C.Location = New System.Drawing.Point(8, 304)
        Me.pbOK_C.Name = "pbOK_C"
        Me.pbOK_C.Size = New System.Drawing.Size(92, 44)
        Me.pbOK_C.TabIndex = 155
        Me.pbOK_C.TabStop = False
        '
        'pbInter_G
        '
        Me.pbInter_G.BackColor = System.Drawing.Color.Transparent
        Me.pbInter_G.Image = CType(resources.GetObject("pbInter_G.Image"), System.Drawing.Image)
        Me.pbInter_G.Location = New System.Drawing.Point(104, 256)
        Me.pbInter_G.Name = "pbInter_G"
        Me.pbInter_G.Size = New System.Drawing.Size(92, 44)
        Me.pbInter_G.TabIndex = 154
        Me.pbInter_G.TabStop = False
        '
        'pbInter_C
        '
        Me.pbInter_C.BackColor = System.Drawing.Color.Transparent
        Me.pbInter_C.Image = CType(resources.GetObject("pbInter_C.Image"), System.Drawing.Image)
        Me.pbInter_C.Location = New System.Drawing.Point(8, 256)
        Me.pbInter_C.Name = "pbInter_C"
        Me.pbInter_C.Size = New System.Drawing.Size(92, 44)
        Me.pbInter_C.TabIndex = 153
        Me.pbInter_C.TabStop = False
        '
        'pbLDAC_G
        '
        Me.pbLDAC_G.BackColor = System.Drawing.Color.Transparent
        Me.pbLDAC_G.Image = CType(resources.GetObject("pbLDAC_G.Image"), System.Drawing.Image)
        Me.pbLDAC_G.Location = New System.Drawing.Point(104, 208)
        Me.pbLDAC_G.Name = "pbLDAC_G"
        Me.pbLDAC_G.Size = New System.Drawing.Size(92, 44)
        Me.pbLDAC_G.TabIndex = 152
        Me.pbLDAC_G.TabStop = False
        '
        'pbLDAC_C
        '
        Me.pbLDAC_C.BackColor = System.Drawing.Color.Transparent
        Me.pbLDAC_C.Image = CType(resources.GetObject("pbLDAC_C.Image"), System.Drawing.Image)
        Me.pbLDAC_C.Location = New System.Drawing.Point(8, 208)
        Me.pbLDAC_C.Name = "pbLDAC_C"
        Me.pbLDAC_C.Size = New System.Drawing.Size(92, 44)
        Me.pbLDAC_C.TabIndex = 151
        Me.pbLDAC_C.TabStop = False
        '
        'pbLocalPrefix_G
        '
        Me.pbLocalPrefix_G.BackColor = System.Drawing.Color.Transparent
        Me.pbLocalPrefix_G.Image = CType(resources.GetObject("pbLocalPrefix_G.Image"), System.Drawing.Image)
        Me.pbLocalPrefix_G.Location = New System.Drawing.Point(104, 160)
        Me.pbLocalPrefix_G.Name = "pbLocalPrefix_G"
        Me.pbLocalPrefix_G.Size = New System.Drawing.Size(92, 44)
        Me.pbLocalPrefix_G.TabIndex = 150
        Me.pbLocalPrefix_G.TabStop = False
        '
        'pbLocalPrefix_C
        '
        Me.pbLocalPrefix_C.BackColor = System.Drawing.Color.Transparent
        Me.pbLocalPrefix_C.Image = CType(resources.GetObject("pbLocalPrefix_C.Image"), System.Drawing.Image)
        Me.pbLocalPrefix_C.Location = New System.Drawing.Point(8, 160)
        Me.pbLocalPrefix_C.Name = "pbLocalPrefix_C"
        Me.pbLocalPrefix_C.Size = New System.Drawing.Size(92, 44)
        Me.pbLocalPrefix_C.TabIndex = 149
        Me.pbLocalPrefix_C.TabStop = False
        '
        'pbSetup_G
        '
        Me.pbSetup_G.BackColor = System.Drawing.Color.Transparent
        Me.pbSetup_G.Image = CType(resources.GetObject("pbSetup_G.Image"), System.Drawing.Image)
        Me.pbSetup_G.Location = New System.Drawing.Point(104, 112)
        Me.pbSetup_G.Name = "pbSetup_G"
        Me.pbSetup_G.Size = New System.Drawing.Size(92, 44)
        Me.pbSetup_G.TabIndex = 148
        Me.pbSetup_G.TabStop = False
        '
        'pbSetup_C
        '
        Me.pbSetup_C.BackColor = System.Drawing.Color.Transparent
        Me.pbSetup_C.Image = CType(resources.GetObject("pbSetup_C.Image"), System.Drawing.Image)
        Me.pbSetup_C.Location = New System.Drawing.Point(8, 112)
        Me.pbSetup_C.Name = "pbSetup_C"
        Me.pbSetup_C.Size = New System.Drawing.Size(92, 44)
        Me.pbSetup_C.TabIndex = 147
        Me.pbSetup_C.TabStop = False
        '
        'pbUpdate_G
        '
        Me.pbUpdate_G.BackColor = System.Drawing.Color.Transparent
        Me.pbUpdate_G.Image = CType(resources.GetObject("pbUpdate_G.Image"), System.Drawing.Image)
        Me.pbUpdate_G.Location = New System.Drawing.Point(104, 64)
        Me.pbUpdate_G.Name = "pbUpdate_G"
        Me.pbUpdate_G.Size = New System.Drawing.Size(92, 44)
        Me.pbUpdate_G.TabIndex = 146
        Me.pbUpdate_G.TabStop = False
        '
        'pbUpdate_C
        '
        Me.pbUpdate_C.BackColor = System.Drawing.Color.Transparent
        Me.pbUpdate_C.Image = CType(resources.GetObject("pbUpdate_C.Image"), System.Drawing.Image)
        Me.pbUpdate_C.Location = New System.Drawing.Point(8, 64)
        Me.pbUpdate_C.Name = "pbUpdate_C"
        Me.pbUpdate_C.Size = New System.Drawing.Size(92, 44)
        Me.pbUpdate_C.TabIndex = 145
        Me.pbUpdate_C.TabStop = False
        '
        'pbMonCom_G
        '
        Me.pbMonCom_G.BackColor = System.Drawing.Color.Transparent
        Me.pbMonCom_G.Image = CType(resources.GetObject("pbMonCom_G.Image"), System.Drawing.Image)
        Me.pbMonCom_G.Location = New System.Drawing.Point(104, 16)
        Me.pbMonCom_G.Name = "pbMonCom_G"
        Me.pbMonCom_G.Size = New System.Drawing.Size(92, 44)
        Me.pbMonCom_G.TabIndex = 144
        Me.pbMonCom_G.TabStop = False
        '
        'pbMonCom_C
        '
        Me.pbMonCom_C.BackColor = System.Drawing.Color.Transparent
        Me.pbMonCom_C.Image = CType(resources.GetObject("pbMonCom_C.Image"), System.Drawing.Image)
        Me.pbMonCom_C.Location = New System.Drawing.Point(8, 16)
        Me.pbMonCom_C.Name = "pbMonCom_C"
        Me.pbMonCom_C.Size = New System.Drawing.Size(92, 44)
        Me.pbMonCom_C.TabIndex = 143
        Me.pbMonCom_C.TabStop = False
        '
        'pbReadMSG_B
        '
        Me.pbReadMSG_B.Image = CType(resources.GetObject("pbReadMSG_B.Image"), System.Drawing.Image)
        Me.pbReadMSG_B.Location = New System.Drawing.Point(8, 512)
        Me.pbReadMSG_B.Name = "pbReadMSG_B"
        Me.pbReadMSG_B.Size = New System.Drawing.Size(92, 44)
        Me.pbReadMSG_B.TabIndex = 209
        Me.pbReadMSG_B.TabStop = False
        '
        'pbReadMSG_G
        '
        Me.pbReadMSG_G.Image = CType(resources.GetObject("pbReadMSG_G.Image"), System.Drawing.Image)
        Me.pbReadMSG_G.Location = New System.Drawing.Point(104, 512)
        Me.pbReadMSG_G.Name = "pbReadMSG_G"
        Me.pbReadMSG_G.Size = New System.Drawing.Size(92, 44)
        Me.pbReadMSG_G.TabIndex = 210
        Me.pbReadMSG_G.TabStop = False
        '
        'pbAssignAll_B
        '
        Me.pbAssignAll_B.Image = CType(resources.GetObject("pbAssignAll_B.Image"), System.Drawing.Image)
        Me.pbAssignAll_B.Location = New System.Drawing.Point(8, 568)
        Me.pbAssignAll_B.Name = "pbAssignAll_B"
        Me.pbAssignAll_B.Size = New System.Drawing.Size(92, 44)
        Me.pbAssignAll_B.TabIndex = 211
        Me.pbAssignAll_B.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pbSelectAll_g)
        Me.GroupBox3.Controls.Add(Me.pbSelectAll)
        Me.GroupBox3.Controls.Add(Me.pbRmv0Com_C)
        Me.GroupBox3.Controls.Add(Me.pbRmv0Com_G)
        Me.GroupBox3.Controls.Add(Me.pbCancelRes_G)
        Me.GroupBox3.Controls.Add(Me.pbCancelRes)
        Me.GroupBox3.Controls.Add(Me.pbExit)
        Me.GroupBox3.Controls.Add(Me.pbExit_G)
        Me.GroupBox3.Controls.Add(Me.btnResReactivate)
        Me.GroupBox3.Controls.Add(Me.btnResCanRes)
        Me.GroupBox3.Controls.Add(Me.pbPic_B)
        Me.GroupBox3.Controls.Add(Me.pbPic)
        Me.GroupBox3.Controls.Add(Me.pbChkDirtyBlock)
        Me.GroupBox3.Controls.Add(Me.pbChkCleanBlock)
        Me.GroupBox3.Controls.Add(Me.pbChkDirty)
        Me.GroupBox3.Controls.Add(Me.pbChkClean)
        Me.GroupBox3.Controls.Add(Me.pbSelectQBox_G)
        Me.GroupBox3.Controls.Add(Me.pbSelectQBox)
        Me.GroupBox3.Controls.Add(Me.pbOKBox_G)
        Me.GroupBox3.Controls.Add(Me.pbOKBox)
        Me.GroupBox3.Controls.Add(Me.pbPostBox)
        Me.GroupBox3.Controls.Add(Me.pbPostBox_G)
        Me.GroupBox3.Controls.Add(Me.pbPrint_G)
        Me.GroupBox3.Controls.Add(Me.pbCheckIn_G)
        Me.GroupBox3.Controls.Add(Me.pbCheckIn)
        Me.GroupBox3.Controls.Add(Me.pbPrint)
        Me.GroupBox3.Controls.Add(Me.pbHelp_B)
        Me.GroupBox3.Controls.Add(Me.pbClose)
        Me.GroupBox3.Controls.Add(Me.pbHelp)
        Me.GroupBox3.Controls.Add(Me.pbClose_B)
        Me.GroupBox3.Controls.Add(Me.pbSaveBox_G)
        Me.GroupBox3.Controls.Add(Me.pbSaveBox)
        Me.GroupBox3.Controls.Add(Me.pbCancelBox_G)
        Me.GroupBox3.Controls.Add(Me.pbCancelBox)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(196, 736)
        Me.GroupBox3.TabIndex = 169
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "4 Res"
        '
        'pbSelectAll_g
        '
        Me.pbSelectAll_g.Image = CType(resources.GetObject("pbSelectAll_g.Image"), System.Drawing.Image)
        Me.pbSelectAll_g.Location = New System.Drawing.Point(104, 688)
        Me.pbSelectAll_g.Name = "pbSelectAll_g"
        Me.pbSelectAll_g.Size = New System.Drawing.Size(91, 44)
        Me.pbSelectAll_g.TabIndex = 208
        Me.pbSelectAll_g.TabStop = False
        '
        'pbSelectAll
        '
        Me.pbSelectAll.Image = CType(resources.GetObject("pbSelectAll.Image"), System.Drawing.Image)
        Me.pbSelectAll.Location = New System.Drawing.Point(8, 688)
        Me.pbSelectAll.Name = "pbSelectAll"
        Me.pbSelectAll.Size = New System.Drawing.Size(91, 44)
        Me.pbSelectAll.TabIndex = 207
        Me.pbSelectAll.TabStop = False
        '
        'pbRmv0Com_C
        '
        Me.pbRmv0Com_C.Image = CType(resources.GetObject("pbRmv0Com_C.Image"), System.Drawing.Image)
        Me.pbRmv0Com_C.Location = New System.Drawing.Point(8, 649)
        Me.pbRmv0Com_C.Name = "pbRmv0Com_C"
        Me.pbRmv0Com_C.Size = New System.Drawing.Size(91, 44)
        Me.pbRmv0Com_C.TabIndex = 206
        Me.pbRmv0Com_C.TabStop = False
        '
        'pbRmv0Com_G
        '
        Me.pbRmv0Com_G.Image = CType(resources.GetObject("pbRmv0Com_G.Image"), System.Drawing.Image)
        Me.pbRmv0Com_G.Location = New System.Drawing.Point(104, 651)
        Me.pbRmv0Com_G.Name = "pbRmv0Com_G"
        Me.pbRmv0Com_G.Size = New System.Drawing.Size(91, 44)
        Me.pbRmv0Com_G.TabIndex = 205
        Me.pbRmv0Com_G.TabStop = False
        '
        'pbCancelRes_G
        '
        Me.pbCancelRes_G.Image = CType(resources.GetObject("pbCancelRes_G.Image"), System.Drawing.Image)
        Me.pbCancelRes_G.Location = New System.Drawing.Point(100, 261)
        Me.pbCancelRes_G.Name = "pbCancelRes_G"
        Me.pbCancelRes_G.Size = New System.Drawing.Size(91, 44)
        Me.pbCancelRes_G.TabIndex = 204
        Me.pbCancelRes_G.TabStop = False
        '
        'pbCancelRes
        '
        Me.pbCancelRes.Image = CType(resources.GetObject("pbCancelRes.Image"), System.Drawing.Image)
        Me.pbCancelRes.Location = New System.Drawing.Point(4, 261)
        Me.pbCancelRes.Name = "pbCancelRes"
        Me.pbCancelRes.Size = New System.Drawing.Size(91, 44)
        Me.pbCancelRes.TabIndex = 203
        Me.pbCancelRes.TabStop = False
        '
        'pbExit
        '
        Me.pbExit.Image = CType(resources.GetObject("pbExit.Image"), System.Drawing.Image)
        Me.pbExit.Location = New System.Drawing.Point(4, 405)
        Me.pbExit.Name = "pbExit"
        Me.pbExit.Size = New System.Drawing.Size(91, 44)
        Me.pbExit.TabIndex = 202
        Me.pbExit.TabStop = False
        '
        'pbExit_G
        '
        Me.pbExit_G.Image = CType(resources.GetObject("pbExit_G.Image"), System.Drawing.Image)
        Me.pbExit_G.Location = New System.Drawing.Point(100, 405)
        Me.pbExit_G.Name = "pbExit_G"
        Me.pbExit_G.Size = New System.Drawing.Size(91, 44)
        Me.pbExit_G.TabIndex = 201
        Me.pbExit_G.TabStop = False
        '
        'btnResReactivate
        '
        Me.btnResReactivate.BackColor = System.Drawing.Color.Transparent
        Me.btnResReactivate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResReactivate.Image = CType(resources.GetObject("btnResReactivate.Image"), System.Drawing.Image)
        Me.btnResReactivate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnResReactivate.Location = New System.Drawing.Point(96, 600)
        Me.btnResReactivate.Name = "btnResReactivate"
        Me.btnResReactivate.Size = New System.Drawing.Size(80, 45)
        Me.btnResReactivate.TabIndex = 200
        '
        'btnResCanRes
        '
        Me.btnResCanRes.BackColor = System.Drawing.Color.Transparent
        Me.btnResCanRes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResCanRes.Image = CType(resources.GetObject("btnResCanRes.Image"), System.Drawing.Image)
        Me.btnResCanRes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnResCanRes.Location = New System.Drawing.Point(8, 600)
        Me.btnResCanRes.Name = "btnResCanRes"
        Me.btnResCanRes.Size = New System.Drawing.Size(80, 45)
        Me.btnResCanRes.TabIndex = 199
        '
        'pbPic_B
        '
        Me.pbPic_B.BackColor = System.Drawing.Color.Transparent
        Me.pbPic_B.Image = CType(resources.GetObject("pbPic_B.Image"), System.Drawing.Image)
        Me.pbPic_B.Location = New System.Drawing.Point(128, 576)
        Me.pbPic_B.Name = "pbPic_B"
        Me.pbPic_B.Size = New System.Drawing.Size(17, 18)
        Me.pbPic_B.TabIndex = 198
        Me.pbPic_B.TabStop = False
        '
        'pbPic
        '
        Me.pbPic.BackColor = System.Drawing.Color.Transparent
        Me.pbPic.Image = CType(resources.GetObject("pbPic.Image"), System.Drawing.Image)
        Me.pbPic.Location = New System.Drawing.Point(104, 576)
        Me.pbPic.Name = "pbPic"
        Me.pbPic.Size = New System.Drawing.Size(17, 18)
        Me.pbPic.TabIndex = 197
        Me.pbPic.TabStop = False
        '
        'pbChkDirtyBlock
        '
        Me.pbChkDirtyBlock.BackColor = System.Drawing.Color.Transparent
        Me.pbChkDirtyBlock.Image = CType(resources.GetObject("pbChkDirtyBlock.Image"), System.Drawing.Image)
        Me.pbChkDirtyBlock.Location = New System.Drawing.Point(80, 576)
        Me.pbChkDirtyBlock.Name = "pbChkDirtyBlock"
        Me.pbChkDirtyBlock.Size = New System.Drawing.Size(17, 18)
        Me.pbChkDirtyBlock.TabIndex = 196
        Me.pbChkDirtyBlock.TabStop = False
        '
        'pbChkCleanBlock
        '
        Me.pbChkCleanBlock.BackColor = System.Drawing.Color.Transparent
        Me.pbChkCleanBlock.Image = CType(resources.GetObject("pbChkCleanBlock.Image"), System.Drawing.Image)
        Me.pbChkCleanBlock.Location = New System.Drawing.Point(56, 576)
        Me.pbChkCleanBlock.Name = "pbChkCleanBlock"
        Me.pbChkCleanBlock.Size = New System.Drawing.Size(17, 18)
        Me.pbChkCleanBlock.TabIndex = 195
        Me.pbChkCleanBlock.TabStop = False
        '
        'pbChkDirty
        '
        Me.pbChkDirty.BackColor = System.Drawing.Color.Transparent
        Me.pbChkDirty.Image = CType(resources.GetObject("pbChkDirty.Image"), System.Drawing.Image)
        Me.pbChkDirty.Location = New System.Drawing.Point(32, 576)
        Me.pbChkDirty.Name = "pbChkDirty"
        Me.pbChkDirty.Size = New System.Drawing.Size(17, 18)
        Me.pbChkDirty.TabIndex = 194
        Me.pbChkDirty.TabStop = False
        '
        'pbChkClean
        '
        Me.pbChkClean.BackColor = System.Drawing.Color.Transparent
        Me.pbChkClean.Image = CType(resources.GetObject("pbChkClean.Image"), System.Drawing.Image)
        Me.pbChkClean.Location = New System.Drawing.Point(8, 576)
        Me.pbChkClean.Name = "pbChkClean"
        Me.pbChkClean.Size = New System.Drawing.Size(17, 18)
        Me.pbChkClean.TabIndex = 193
        Me.pbChkClean.TabStop = False
        '
        'pbSelectQBox_G
        '
        Me.pbSelectQBox_G.Image = CType(resources.GetObject("pbSelectQBox_G.Image"), System.Drawing.Image)
        Me.pbSelectQBox_G.Location = New System.Drawing.Point(100, 357)
        Me.pbSelectQBox_G.Name = "pbSelectQBox_G"
        Me.pbSelectQBox_G.Size = New System.Drawing.Size(91, 44)
        Me.pbSelectQBox_G.TabIndex = 192
        Me.pbSelectQBox_G.TabStop = False
        '
        'pbSelectQBox
        '
        Me.pbSelectQBox.Image = CType(resources.GetObject("pbSelectQBox.Image"), System.Drawing.Image)
        Me.pbSelectQBox.Location = New System.Drawing.Point(4, 357)
        Me.pbSelectQBox.Name = "pbSelectQBox"
        Me.pbSelectQBox.Size = New System.Drawing.Size(91, 44)
        Me.pbSelectQBox.TabIndex = 191
        Me.pbSelectQBox.TabStop = False
        '
        'pbOKBox_G
        '
        Me.pbOKBox_G.Image = CType(resources.GetObject("pbOKBox_G.Image"), System.Drawing.Image)
        Me.pbOKBox_G.Location = New System.Drawing.Point(100, 309)
        Me.pbOKBox_G.Name = "pbOKBox_G"
        Me.pbOKBox_G.Size = New System.Drawing.Size(91, 44)
        Me.pbOKBox_G.TabIndex = 190
        Me.pbOKBox_G.TabStop = False
        '
        'pbOKBox
        '
        Me.pbOKBox.Image = CType(resources.GetObject("pbOKBox.Image"), System.Drawing.Image)
        Me.pbOKBox.Location = New System.Drawing.Point(4, 309)
        Me.pbOKBox.Name = "pbOKBox"
        Me.pbOKBox.Size = New System.Drawing.Size(91, 44)
        Me.pbOKBox.TabIndex = 189
        Me.pbOKBox.TabStop = False
        '
        'pbPostBox
        '
        Me.pbPostBox.Image = CType(resources.GetObject("pbPostBox.Image"), System.Drawing.Image)
        Me.pbPostBox.Location = New System.Drawing.Point(4, 117)
        Me.pbPostBox.Name = "pbPostBox"
        Me.pbPostBox.Size = New System.Drawing.Size(91, 44)
        Me.pbPostBox.TabIndex = 188
        Me.pbPostBox.TabStop = False
        '
        'pbPostBox_G
        '
        Me.pbPostBox_G.Image = CType(resources.GetObject("pbPostBox_G.Image"), System.Drawing.Image)
        Me.pbPostBox_G.Location = New System.Drawing.Point(100, 117)
        Me.pbPostBox_G.Name = "pbPostBox_G"
        Me.pbPostBox_G.Size = New System.Drawing.Size(91, 44)
        Me.pbPostBox_G.TabIndex = 187
        Me.pbPostBox_G.TabStop = False
        '
        'pbPrint_G
        '
        Me.pbPrint_G.Image = CType(resources.GetObject("pbPrint_G.Image"), System.Drawing.Image)
        Me.pbPrint_G.Location = New System.Drawing.Point(100, 165)
        Me.pbPrint_G.Name = "pbPrint_G"
        Me.pbPrint_G.Size = New System.Drawing.Size(91, 44)
        Me.pbPrint_G.TabIndex = 183
        Me.pbPrint_G.TabStop = False
        '
        'pbCheckIn_G
        '
        Me.pbCheckIn_G.Image = CType(resources.GetObject("pbCheckIn_G.Image"), System.Drawing.Image)
        Me.pbCheckIn_G.Location = New System.Drawing.Point(100, 213)
        Me.pbCheckIn_G.Name = "pbCheckIn_G"
        Me.pbCheckIn_G.Size = New System.Drawing.Size(91, 44)
        Me.pbCheckIn_G.TabIndex = 185
        Me.pbCheckIn_G.TabStop = False
        '
        'pbCheckIn
        '
        Me.pbCheckIn.Image = CType(resources.GetObject("pbCheckIn.Image"), System.Drawing.Image)
        Me.pbCheckIn.Location = New System.Drawing.Point(4, 213)
        Me.pbCheckIn.Name = "pbCheckIn"
        Me.pbCheckIn.Size = New System.Drawing.Size(91, 44)
        Me.pbCheckIn.TabIndex = 184
        Me.pbCheckIn.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(4, 165)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(91, 44)
        Me.pbPrint.TabIndex = 186
        Me.pbPrint.TabStop = False
        '
        'pbHelp_B
        '
        Me.pbHelp_B.BackColor = System.Drawing.Color.Transparent
        Me.pbHelp_B.Image = CType(resources.GetObject("pbHelp_B.Image"), System.Drawing.Image)
        Me.pbHelp_B.Location = New System.Drawing.Point(8, 464)
        Me.pbHelp_B.Name = "pbHelp_B"
        Me.pbHelp_B.Size = New System.Drawing.Size(85, 50)
        Me.pbHelp_B.TabIndex = 182
        Me.pbHelp_B.TabStop = False
        '
        'pbClose
        '
        Me.pbClose.BackColor = System.Drawing.Color.Transparent
        Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
        Me.pbClose.Location = New System.Drawing.Point(104, 520)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(85, 50)
        Me.pbClose.TabIndex = 181
        Me.pbClose.TabStop = False
        '
        'pbHelp
        '
        Me.pbHelp.BackColor = System.Drawing.Color.Transparent
        Me.pbHelp.Image = CType(resources.GetObject("pbHelp.Image"), System.Drawing.Image)
        Me.pbHelp.Location = New System.Drawing.Point(104, 464)
        Me.pbHelp.Name = "pbHelp"
        Me.pbHelp.Size = New System.Drawing.Size(85, 50)
        Me.pbHelp.TabIndex = 180
        Me.pbHelp.TabStop = False
        '
        'pbClose_B
        '
        Me.pbClose_B.BackColor = System.Drawing.Color.Transparent
        Me.pbClose_B.Image = CType(resources.GetObject("pbClose_B.Image"), System.Drawing.Image)
        Me.pbClose_B.Location = New System.Drawing.Point(8, 520)
        Me.pbClose_B.Name = "pbClose_B"
        Me.pbClose_B.Size = New System.Drawing.Size(85, 50)
        Me.pbClose_B.TabIndex = 179
        Me.pbClose_B.TabStop = False
        '
        'pbSaveBox_G
        '
        Me.pbSaveBox_G.BackColor = System.Drawing.Color.Transparent
        Me.pbSaveBox_G.Image = CType(resources.GetObject("pbSaveBox_G.Image"), System.Drawing.Image)
        Me.pbSaveBox_G.Location = New System.Drawing.Point(100, 69)
        Me.pbSaveBox_G.Name = "pbSaveBox_G"
        Me.pbSaveBox_G.Size = New System.Drawing.Size(91, 44)
        Me.pbSaveBox_G.TabIndex = 172
        Me.pbSaveBox_G.TabStop = False
        '
        'pbSaveBox
        '
        Me.pbSaveBox.BackColor = System.Drawing.Color.Transparent
        Me.pbSaveBox.Image = CType(resources.GetObject("pbSaveBox.Image"), System.Drawing.Image)
        Me.pbSaveBox.Location = New System.Drawing.Point(4, 69)
        Me.pbSaveBox.Name = "pbSaveBox"
        Me.pbSaveBox.Size = New System.Drawing.Size(91, 44)
        Me.pbSaveBox.TabIndex = 171
        Me.pbSaveBox.TabStop = False
        '
        'pbCancelBox_G
        '
        Me.pbCancelBox_G.BackColor = System.Drawing.Color.Transparent
        Me.pbCancelBox_G.Image = CType(resources.GetObject("pbCancelBox_G.Image"), System.Drawing.Image)
        Me.pbCancelBox_G.Location = New System.Drawing.Point(100, 21)
        Me.pbCancelBox_G.Name = "pbCancelBox_G"
        Me.pbCancelBox_G.Size = New System.Drawing.Size(91, 44)
        Me.pbCancelBox_G.TabIndex = 170
        Me.pbCancelBox_G.TabStop = False
        '
        'pbCancelBox
        '
        Me.pbCancelBox.BackColor = System.Drawing.Color.Transparent
        Me.pbCancelBox.Image = CType(resources.GetObject("pbCancelBox.Image"), System.Drawing.Image)
        Me.pbCancelBox.Location = New System.Drawing.Point(4, 21)
        Me.pbCancelBox.Name = "pbCancelBox"
        Me.pbCancelBox.Size = New System.Drawing.Size(91, 44)
        Me.pbCancelBox.TabIndex = 169
        Me.pbCancelBox.TabStop = False
        '
        'frmPics
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1152, 920)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPics"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
