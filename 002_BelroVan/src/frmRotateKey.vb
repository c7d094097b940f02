' Replaces the credit card encryption keys and writes them to removable media in order:
' btnChangeKeys_Click backs up the database and saves the old private KEK, btnContinue_Click
' creates a new KEK and DEK and writes the active copy, btnContinue2_Click writes the first
' backup, and btnContinue3_Click re-encrypts stored data before writing the last copy. Between
' steps, SelectRemDrive lists drives and shows only the button that matches the Shared meCurStep.
' The handlers share state through Shared fields. If re-encryption fails, the old KEK is put back
' and the database is restored. Other buttons copy an existing key or reload the key store. Option
' Compare Text makes the string comparisons here ignore case.
Option Compare Text

Imports System.IO
Imports System.Text
Imports Chilkat
Imports System.Threading
Imports Microsoft.Win32

Imports BelroVan.Business.Globals
Imports BelroVan.Business
Imports BelroVan.Business.Utility

Public Class frmRotateKey

#Region "TRANSLATION FILE GENERATOR v5.0 for BelroVan"

    ''' <summary>
    ''' User-facing strings. frmMain_Load copies the button and label texts onto the controls, and
    ''' the handlers build their message boxes from the rest.
    ''' </summary>
    Public m_sMsg_0x0a3e47d0_Copy_Successful As String = "Copy Successful!"

    ''' <summary>
    ''' These two are Shared because the Shared RestoreDatabase builds its exception messages from
    ''' them and cannot reach instance fields.
    ''' </summary>
    Public Shared m_sMsg_Backup_Not_Found As String = "Could not find backup file"
    Public Shared m_sMsg_Error As String = "Error"
    ''' <summary>
    ''' frmMain_Load joins warnings 1 and 2 with a space and puts warning 3 after a blank line, all
    ''' in lblWarning.
    ''' </summary>
    Public m_sMsg_Lbl_Warning_1 As String = "In order to facilitate compliance with PCI PA-DSS standards, this utility allows you to assume full responsibility for the content and integrity of the Credit Card Encryption Key."
    Public m_sMsg_Lbl_Warning_2 As String = "It will be impossible for anyone to View credit card numbers or Settle credit card batches without one of these keys inserted in the BelroVan Server Computer."
    Public m_sMsg_Lbl_Warning_3 As String = "Multiple copies are required to protect against loss, theft or defective hardware. In the event that all keys are lost it will be IMPOSSIBLE even for Technical Support to recover the encrypted data."
    Public m_sMsg_Has_To_Be_Server As String = "This utility can only be run from the BelroVan Server computer!"
    Public m_sMsg_Clients_Must_Logoff As String = "All users must be logged off of the system in order to change encryption keys!"
    Public m_sMsg_Do_You_Have_USB As String = "Do you have 3 Removable Media devices on hand (one Active and two Backup) and ready to be written with the new Credit Card Encryption Key?"
    Public m_sMsg_Backing_Up As String = "Backing Up Database"
    Public m_sMsg_Error_Backing_Up As String = "Error Backing up KeyStore"
    Public m_sMsg_Insert_Active As String = "Please make sure that the ACTIVE Removable Media is inserted in computer"
    Public m_sMsg_Click_OK As String = "Click OK when ready."
    Public m_sMsg_Searching_Media As String = "Searching for Removable Media"
    Public m_sMsg_Invalid_Loc As String = "Invalid Removable media location!"
    Public m_sMsg_Loading_Curr_Key As String = "Loading Current Key"
    Public m_sMsg_Create_Key As String = "Creating New Key, Please wait"
    Public m_sMsg_Validate_Key As String = "Validating New Key"
    Public m_sMsg_Keys_Not_Match As String = "Public Keys will not match!"
    Public m_sMsg_Saving_New_Key As String = "Saving New Key to Removable Media"
    Public m_sMsg_Insert_Backup1 As String = "Please insert FIRST BACKUP Removable Media in computer."
    Public m_sMsg_Select_Loc_USB As String = "Please select location of Removable Media"
    Public m_sMsg_Insert_Different_USB As String = "Please insert Removable Media that does NOT contain the NEW Credit Card Encryption Key!"
    Public m_sMsg_Insert_Current_USB As String = "Please make sure that the current Encryption Key is inserted in the computer"
    Public m_sMsg_Switch_Key As String = "Remove ACTIVE key and insert target key into computer"
    Public m_sMsg_Insert_Backup2 As String = "Please insert SECOND BACKUP Removable Media in computer."
    ''' <summary>
    ''' Shown together with m_sMsg_If_Fails at the start of btnContinue3_Click, before any process
    ''' is stopped.
    ''' </summary>
    Public m_sMsg_Final_Warning As String = "BEFORE writing to the 3rd and final key, the database will now be Re-encrypted with the NEW Credit Card Encryption Key."
    Public m_sMsg_If_Fails As String = "In the event this process fails, the original database will be restored and the remaining previous key will be required to run the system."
    Public m_sMsg_Stopping_Devices As String = "Stopping Device Server and Clients"
    Public m_sMsg_Closing_SQL As String = "Closing all SQL connections"
    Public m_sMsg_Error_Restarting_SQL As String = "Could not restart SQL Server!"
    Public m_sMsg_Reconnecting_SQL As String = "Reconnecting to SQL"
    Public m_sMsg_Storing_Key As String = "Storing New Keys to Key Store and Db"
    Public m_sMsg_ReEncrypting_CC As String = "Re-Encrypting Credit Cards"
    Public m_sMsg_ReEncrypting_DL As String = "Re-Encrypting Drivers Licenses"
    Public m_sMsg_Saving_New_Key_Final As String = "Saving New Key to Final Removable Media"
    Public m_sMsg_Error_Saving_Final As String = "Could not save key to Final Removable Media!"
    Public m_sMsg_Complete As String = "Complete!"
    Public m_sMsg_Rotate_Keys As String = "Rotate Keys"
    Public m_sMsg_Final_Instructions1 As String = "Successfully completed Credit Card Encryption Key change! Please remove the Backup Key and insert the Active Key."
    Public m_sMsg_Final_Instructions2 As String = "Backups should be stored in a secure location such as a safe or safety deposit box. Please refer to implementation guide for more information). The system will now be restarted!"
    Public m_sMsg_Error_Dur_Encryp As String = "Error during Key Rotation!"
    Public m_sMsg_Error_Occurred As String = "An error occurred during Re-encryption!"
    Public m_sMsg_Sys_Exit As String = "System will first exit and then an attempt will be made to restore the Original database!"
    Public m_sMsg_Error_Delete As String = "Error Deleting KeyStore"
    Public m_sMsg_Restore_Success As String = "Original Database successfully restored! Please leave the 3rd remaining of the previous keys (2nd Backup) in order to restore the system! Contact Technical Support for further assistance!"
    Public m_sMsg_Restore_Error As String = "An Error has occured trying to restore the database! Your system may be unusable! Please contact Technical Support!"
    Public m_sMsg_ReSeat_Active As String = "Remove backup key and store in secure place and insert original ACTIVE key."
    Public m_sMsg_Backup_Success As String = "Backup Successful!"
    Public m_sMsg_Restore_Warning As String = "This function should only be performed on a system with a corrupted or missing Key Store such as recovering from a crashed hard drive or restoring to a new system."
    Public m_sMsg_Insert_Latest As String = "Please make sure that the LATEST BACKUP Encryption Key is inserted in the computer"
    Public m_sMsg_Key_Found As String = "Key was successfully found!"
    Public m_sMsg_Key_Store_Overwrite As String = "Local Key Store will now be overwritten with Key stored on BACKUP Removable Media!"
    Public m_sMsg_Key_Restore_Success As String = "Key Store was successfully restored!"
    Public m_sMsg_Restart_Prompt As String = "System must now be restarted!"
    Public m_sMsg_Key_Store_Not_Found As String = "Key Store not found!"
    Public m_sMsg_btnContinue As String = "Continue"

    Public m_sMsg_lblStatus As String = "Status text"

    Public m_sMsg_btnExit As String = "Exit"

    Public m_sMsg_btnChangeKeys As String = "Change Keys"

    Public m_sMsg_lblWarning As String = "Warning Info!"

    Public m_sMsg_btnRestoreKEK As String = "Restore Key to Key Store"

    Public m_sMsg_btnBackup1 As String = "Make Active Key"

    Public m_sMsg_btnBackup2 As String = "Make Backup Key"

    Public m_sMsg_btnRotateKeys As String = "Rotate Encryption Keys"

    Public m_sMsg_Title As String = "BelroVan Encryption Key Utility"

    Public m_sMsg_0x284ac068_Failed_to_reencrypt_CCAuthID As String = "Failed to re-encrypt CCAuthID"

    Public m_sMsg_0x00004701_CC1 As String = "CC1"

    Public m_sMsg_0x00004702_CC2 As String = "CC2"

    Public m_sMsg_0x0047793d_CCNum As String = "CCNum"

    ''' <summary>
    ''' Thrown in btnContinue3_Click when a CCAuth row's CCNum equals a fixed test value, which
    ''' sends the run into its restore path.
    ''' </summary>
    Public m_sMsg_0x8b355327_Debug_Testing_of_Database_Resto As String = "Debug Testing of Database Restore!"

    Public m_sMsg_0x8c49b5cf_Failed_to_reencrypt_Drivers_Li As String = "Failed to re-encrypt Drivers License"

    Public m_sMsg_0x000040f1_DL1 As String = "DL1"

    Public m_sMsg_0x000040f2_DL2 As String = "DL2"

    ''' <summary>
    ''' SelectRemDrive offers this with Retry and Cancel for as long as no removable drive
    ''' qualifies.
    ''' </summary>
    Public m_sMsg_0x6905922d_Could_not_find_any_Removable_Me As String = "Could not find any Removable Media!"

    ''' <summary>
    ''' SelectRemDrive adds this as the last item of the combo. Choosing it makes the Continue
    ''' handlers rescan the drives instead of writing.
    ''' </summary>
    Public m_sMsg_0x54314258_Refresh As String = "Refresh"

#End Region

    ''' <summary>
    ''' Connection defaults. frmMain_Load replaces the source, catalog and install path with
    ''' registry values when they exist and rebuilds the password. RestoreDatabase connects to
    ''' master with these values.
    ''' </summary>
    Private Shared mstrDBDataSource As String = "(LOCAL)\BELROVAN"
    Private Shared mstrDbCatalog As String = "BelroVan"
    Private Shared mstrDBUserName As String = "sa"
    Private Shared mstrDBPassword As String = ""
    ''' <summary>
    ''' RestoreDatabase appends the data and log file names to this path without a separator, so the
    ''' value has to end with a path separator.
    ''' </summary>
    Private Shared mstrInstallPath As String = VM_InstallPath()

    Private Shared mstrDrives() As String
    ''' <summary>
    ''' Drive letters that are never offered as key media, tested with InStr against the first
    ''' character of a drive name. frmMain_Load appends the drive letters of the database backup
    ''' paths.
    ''' </summary>
    Private Shared mstrOmitDrives As String = "C"
    ''' <summary>
    ''' Root of the drive picked in a combo, such as "E:\" from DriveInfo.Name. SaveToRemMedia
    ''' appends the key file name directly to it.
    ''' </summary>
    Private Shared mstrDrive As String
    Private Shared mblnFoundUSB As Boolean = False
    ''' <summary>
    ''' The private DEK as an encrypted string, either made in btnContinue_Click or read from
    ''' existing media in btnBackup1_Click. It is passed to SaveToRemMedia for each copy in the
    ''' flow.
    ''' </summary>
    Private Shared mstrDEK As String = ""
    ''' <summary>
    ''' The private KEK as an encrypted string, written to backup media. The active copy in
    ''' btnContinue_Click leaves it out, and btnBackup1_Click clears it for an active copy.
    ''' btnRestoreKEK_Click reuses this field for the KEK read back from a medium.
    ''' </summary>
    Private Shared mstrKEK As String = ""
    ''' <summary>
    ''' Private KEK taken from the "BelroVan" container before rotation. The rollback in
    ''' btnContinue3_Click imports it back, or deletes the container when this stayed Nothing.
    ''' </summary>
    Private Shared mOldPrivateKEK As Chilkat.PrivateKey

    Private Shared mKC As New Chilkat.KeyContainer
    ''' <summary>
    ''' Current wizard step. SelectRemDrive reads it to choose the combo and the Continue button,
    ''' and choosing Refresh passes it back unchanged.
    ''' </summary>
    Private Shared meCurStep As eKeySteps

    ''' <summary>
    ''' Full path of the database backup made in btnChangeKeys_Click, which the rollback passes to
    ''' RestoreDatabase.
    ''' </summary>
    Private Shared msBackupFile As String = ""

#Region "Registry"


    ''' <summary>
    ''' frmMain_Load appends characters of this string to the SQL password in a fixed order.
    ''' </summary>
    Private Shared mstr As String = "XXXXXXX"
    ''' <summary>
    ''' HKEY_LOCAL_MACHINE subkey that GetReg reads for the data source, catalog and install path.
    ''' </summary>
    Private Shared REGPATH As String = "SOFTWARE\Image Technology\BelroVan\Data"

#End Region

    ''' <summary>
    ''' Wizard steps. The first three are the rotation copies, written through cboRemDrives.
    ''' ActiveBU and BackupBU are single copies of an existing key, written through cboBUDrives.
    ''' </summary>
    Private Enum eKeySteps
        ActiveKey = 1
        BackupKey1 = 2
        BackupKey2 = 3
        ActiveBU = 4
        BackupBU = 5
        RestoreKEK = 6
    End Enum

    ' Form Code for the Key Rotation Electronic USB utility
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
#Region "Show SharedMsgs"


        ' The control texts are assigned from the message fields after TranslateForm. lblWarning
        ' is set again below with the full warning text.
        Translate.TranslateForm(Me)
        btnContinue.Text = m_sMsg_btnContinue

        lblStatus.Text = m_sMsg_lblStatus & "..."
        btnExit.Text = m_sMsg_btnExit
        btnChangeKeys.Text = m_sMsg_btnChangeKeys
        lblWarning.Text = m_sMsg_lblWarning

        btnContinue3.Text = m_sMsg_btnContinue

        btnContinue2.Text = m_sMsg_btnContinue

        btnRestoreKEK.Text = m_sMsg_btnRestoreKEK

        btnBackupBU.Text = m_sMsg_btnContinue

        btnBackup1.Text = m_sMsg_btnBackup1

        btnBackup2.Text = m_sMsg_btnBackup2

        btnRotateKeys.Text = m_sMsg_btnRotateKeys

        lblBUStatus.Text = m_sMsg_lblStatus & "..."
        btnActiveBU.Text = m_sMsg_btnContinue
        btnQuit.Text = m_sMsg_btnExit

        Me.Text = m_sMsg_Title
#End Region


        ' The password is SQLServer.GetVMPassword followed by seven characters of mstr taken in a
        ' fixed order. RestoreDatabase and the reconnect in btnContinue3_Click use it.
        mstrDBPassword = SQLServer.GetVMPassword() & Mid(mstr, 3, 1) & Mid(mstr, 7, 1) & Mid(mstr, 4, 1) & Mid(mstr, 1, 1) & Mid(mstr, 5, 1) & Mid(mstr, 2, 1) & Mid(mstr, 6, 1)
        ' The form opens on the menu panel. The change-keys panel appears only after
        ' btnRotateKeys_Click.
        grpChangeKeys.SendToBack()
        grpChangeKeys.Visible = False
        ' Each GetReg call falls back to the value already in the field, so a missing registry
        ' entry leaves the default in place.
        mstrDBDataSource = GetReg(REGPATH, "DBDataSource", mstrDBDataSource)
        mstrDbCatalog = GetReg(REGPATH, "DBCatalog", mstrDbCatalog)
        mstrInstallPath = GetReg(REGPATH, "InstallPath", mstrInstallPath)

        grpMenu.BringToFront()
        grpMenu.Visible = True
        lblWarning.Text = m_sMsg_Lbl_Warning_1 & " " & m_sMsg_Lbl_Warning_2 & vbNewLine & vbNewLine & m_sMsg_Lbl_Warning_3
        lblStatus.Text = ""
        Me.BringToFront()
        Me.Refresh()


        ' The utility only runs on the device server. Close does not leave this handler, so the
        ' drive-omission code below still runs before the form goes away.
        If Environment.MachineName <> GetDeviceServer() Then
            MsgBox(m_sMsg_Has_To_Be_Server)
            Me.Close()
        End If

        ' Drives that hold database backups are added to mstrOmitDrives so they are never listed
        ' as key media. Only paths with a colon as the second character count. For example,
        ' "F:\Backup\" adds F, and the InStr check adds it only once, while "\\server\share" adds
        ' nothing.
        Dim strPath As String = ""
        strPath = GetBackupPath()
        If strPath.Length > 1 Then
            If Mid(strPath, 2, 1) = ":" Then
                If InStr(mstrOmitDrives, Strings.Left(strPath, 1)) <= 0 Then
                    mstrOmitDrives &= Strings.Left(strPath, 1)
                End If
            End If
        End If
        ' The same check for the backup copy path, so both backup locations can be excluded.
        strPath = GetBackupCopyPath()
        If strPath.Length > 1 Then
            If Mid(strPath, 2, 1) = ":" Then
                If InStr(mstrOmitDrives, Strings.Left(strPath, 1)) <= 0 Then
                    mstrOmitDrives &= Strings.Left(strPath, 1)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns a string value from HKEY_LOCAL_MACHINE, or sDefault when the key cannot be opened or
    ''' the value is absent.
    ''' </summary>
    Public Function GetReg(ByVal sPath As String, ByVal sKey As String, ByVal sDefault As String) As String
        Dim rkLocal As RegistryKey = Nothing
        Try
            ' Opened read-only. An exception leaves rkLocal as Nothing, and the default is
            ' returned.
            rkLocal = Registry.LocalMachine.OpenSubKey(sPath, False)
        Catch ex As Exception
        End Try
        If IsNothing(rkLocal) Then Return (sDefault)
        Try
            ' A missing value makes ToString throw, which the Catch turns into sDefault. On that
            ' path the key is closed in the Catch.
            Dim myString As String = rkLocal.GetValue(sKey).ToString()
            If IsNothing(myString) Then myString = sDefault
            rkLocal.Close()
            Return (myString)
        Catch
            rkLocal.Close()
            Return (sDefault)
        End Try
    End Function

    ''' <summary>
    ''' Restores mstrDbCatalog from strBackupFile and overwrites the current database. It throws
    ''' when the file is missing and wraps any SQL failure in an exception whose message begins with
    ''' m_sMsg_Error.
    ''' </summary>
    Public Shared Sub RestoreDatabase(ByVal strBackupFile As String)
        Dim strSQL As String = ""
        Dim strPassword As String

        If Not File.Exists(strBackupFile) Then
            Throw New Exception(m_sMsg_Backup_Not_Found & " '" & strBackupFile & "' !")
        End If
        Try
            Try
                ' The shared connection is released and the restore runs on a separate connection
                ' to master, because SQL Server cannot restore a database that a session is using.
                SQLServer.Dispose()
                Dim tmpSQL = New BelroVan.Data.SQLServerDatabase
                tmpSQL.Init(0, "master", mstrDBDataSource, mstrDBUserName, mstrDBPassword)
                ' The PASSWORD clause below is filled from this connection's GetVMPassword.
                strPassword = tmpSQL.GetVMPassword()
                ' Identifiers double "]" and string literals double single quotes. MOVE places the
                ' logical data and log files under the install path, so "D:\VM\" gives
                ' "D:\VM\VMatrix2008_Data.mdf". REPLACE overwrites the existing database, and
                ' STATS = 10 reports progress in 10 percent steps.
                strSQL = "USE [master]; " & vbNewLine & _
                        "RESTORE DATABASE [" & Replace(mstrDbCatalog, "]", "]]") & "] " & vbNewLine & _
                        "FROM DISK = N'" & Replace(strBackupFile, "'", "''") & "' " & vbNewLine & _
                        "WITH File = 1, " & vbNewLine & _
                        "MOVE N'BelroVan_Data' TO N'" & Replace(mstrInstallPath, "'", "''") & "VMatrix2008_Data.mdf', " & vbNewLine & _
                        "MOVE N'BelroVan_Log'  TO N'" & Replace(mstrInstallPath, "'", "''") & "VMatrix2008_Log.ldf', " & vbNewLine & _
                        "PASSWORD = N'" & Replace(strPassword, "'", "''") & "', " & vbNewLine & _
                        "NOUNLOAD,  REPLACE,  STATS = 10;"
                tmpSQL.ExecSQL(strSQL)
            Catch e As Exception
                Throw New Exception(m_sMsg_Error & ": " & e.Message & vbNewLine & vbNewLine)
            End Try
        Catch e As Exception
            Throw New Exception(m_sMsg_Error & ": " & e.Message & vbNewLine & vbNewLine)
        End Try
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' When DeviceServer reports no connection, TryToRun_vmRestartDevices is attempted before
        ' the form closes.
        If Not DeviceServer.isConnected() Then modMain.NewMain.TryToRun_vmRestartDevices()
        Me.Close()
    End Sub

    ''' <summary>
    ''' First rotation step. It checks the connected users, backs up the database, saves the old KEK
    ''' and asks for the active medium.
    ''' </summary>
    Private Sub btnChangeKeys_Click(sender As Object, e As EventArgs) Handles btnChangeKeys.Click
        Dim strBackupDate As String
        Dim i As Integer
        Dim intNumUsers As Integer

        Try
            ' Exactly one connected user is allowed. A query that throws counts as zero, so it
            ' also blocks the rotation and closes the form.
            intNumUsers = DeviceServer.GetConnectedUsers(VM_EmpLogIn.EmpLogIn, 30000)
        Catch
            intNumUsers = 0
        End Try
        Try
            If intNumUsers <> 1 Then Throw New Exception(m_sMsg_Clients_Must_Logoff)

            ' DefaultButton2 makes No the default answer.
            If MsgBox(m_sMsg_Do_You_Have_USB, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                lblStatus.Visible = True
                ' The backup name carries a twelve-digit yyMMddHHmmss stamp from ServerTimeStamp
                ' and becomes VM_RK_<stamp>.Dbk inside VM_BackupDir().
                strBackupDate = Format(ServerTimeStamp(), "yyMMddHHmmss")

                msBackupFile = VM_BackupDir()
                msBackupFile &= "VM_RK_" & strBackupDate & ".Dbk"
                lblStatus.Text = m_sMsg_Backing_Up & "..."
                Me.Refresh()
                ' The backup is taken before any key changes. msBackupFile keeps its path for the
                ' rollback in btnContinue3_Click.
                NightAudit.BackupDatabase(msBackupFile, True, True)
                ' The current private KEK from the "BelroVan" container is kept for rollback.
                ' If no container has that name, mOldPrivateKEK stays Nothing and a failed run
                ' deletes the container instead.
                If mKC.FetchContainerNames(True) Then
                    For i = 0 To mKC.GetNumContainers(True) - 1
                        If mKC.GetNthContainerName(True, i) = "BelroVan" Then
                            If mKC.OpenContainer("BelroVan", True, True) Then
                                mOldPrivateKEK = mKC.GetPrivateKey(True)
                                mKC.CloseContainer()
                            Else
                                Throw New Exception(m_sMsg_Error_Backing_Up & ": " & mKC.LastErrorText)
                            End If
                            Exit For
                        End If
                    Next
                Else
                    Throw New Exception(m_sMsg_Error_Backing_Up & ": " & mKC.LastErrorText)
                End If

                ' Cancel here leaves the form on the change-keys panel, with the backup made and
                ' the old KEK held, and no drive list is shown.
                If MsgBox(m_sMsg_Insert_Active & vbNewLine & vbNewLine & m_sMsg_Click_OK, _
                          MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Ok Then
                    lblStatus.Text = m_sMsg_Searching_Media & "..."
                    Me.Refresh()
                    mstrDrive = ""
                    meCurStep = eKeySteps.ActiveKey
                    SelectRemDrive(meCurStep, mstrDrive)
                End If
            Else
                ' An empty message routes the No answer to the Catch, which closes the form
                ' without a message box.
                Throw New Exception("")
            End If

        Catch ex As Exception
            ' Any failure in this handler cancels the whole dialog instead of returning to the
            ' menu.
            If ex.Message <> "" Then MsgBox(ex.Message)
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Active-key step. It creates the new KEK and DEK, writes the DEK to the chosen medium, then
    ''' moves to BackupKey1.
    ''' </summary>
    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        If cboRemDrives.SelectedIndex < 0 Then
            MsgBox(m_sMsg_Invalid_Loc)
        Else
            ' Under Option Compare Text this matches the Refresh item whatever its case, and it
            ' rescans instead of writing.
            If cboRemDrives.Text = m_sMsg_0x54314258_Refresh Then
                SelectRemDrive(meCurStep, mstrDrive)
            Else
                mstrDrive = cboRemDrives.Text
                cboRemDrives.Visible = False
                btnContinue.Visible = False


                lblStatus.Text = m_sMsg_Loading_Curr_Key & "..."
                Me.Cursor = Cursors.WaitCursor
                Me.Refresh()
                Application.DoEvents()
                Crypto2011.CopyOldDEK()

                lblStatus.Text = m_sMsg_Create_Key & "..."
                Me.Refresh()
                Application.DoEvents()
                ' Both keys are created with the argument 2048. Each private key is exported with
                ' GetRsaDer, Base64-encoded and passed through EncryptKey or EncryptDEK, and those
                ' strings are what reach the media.
                Crypto2011.NewKEK(2048)
                mstrKEK = Crypto2011.EncryptKey(Convert.ToBase64String(Crypto2011.mPrivateKEK.GetRsaDer))
                Crypto2011.NewDEK(2048)
                mstrDEK = Crypto2011.EncryptDEK(Convert.ToBase64String(Crypto2011.mPrivateDEK.GetRsaDer))

                lblStatus.Text = m_sMsg_Saving_New_Key & "..."
                Me.Refresh()

                ' The active medium gets the DEK only: strKEK keeps its default, so ExportKeys is
                ' told not to write a KEK. A failed or cancelled write cancels the dialog.
                If SaveToRemMedia(mstrDrive, mstrDEK) Then
                    Me.Cursor = Cursors.Default
                    MsgBox(m_sMsg_Insert_Backup1 & vbNewLine & vbNewLine & m_sMsg_Click_OK)
                    Me.Refresh()
                    Application.DoEvents()
                    meCurStep = eKeySteps.BackupKey1
                    SelectRemDrive(meCurStep, mstrDrive)
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the step's combo with removable drives and retries until one qualifies or the user
    ''' cancels. Then it shows only that step's Continue button. The Refresh entry is added last in
    ''' both cases.
    ''' </summary>
    Private Function SelectRemDrive(ByVal intKeyStep As eKeySteps, ByRef strPrevDrive As String) As String
        Dim mintFoundDrive As Integer = -1
        Dim blnFoundUSB As Boolean = False
        Dim cboThis As ComboBox = Nothing

        Select Case intKeyStep
            Case eKeySteps.ActiveKey, eKeySteps.BackupKey1, eKeySteps.BackupKey2
                cboThis = cboRemDrives
            ' The copy steps hide the menu buttons while the target is chosen. btnActiveBU_Click
            ' and btnBackupBU_Click show them again.
            Case eKeySteps.ActiveBU, eKeySteps.BackupBU
                btnRotateKeys.Visible = False
                btnBackup1.Visible = False
                btnBackup2.Visible = False
                btnRestoreKEK.Visible = False
                lblBUStatus.Visible = True
                btnActiveBU.Visible = True
                cboThis = cboBUDrives

        End Select
        cboThis.Visible = True

        Do While Not blnFoundUSB

            ' The drives are re-read on each pass, so media inserted before Retry show up.
            Dim di As DriveInfo() = DriveInfo.GetDrives

            cboThis.Items.Clear()
            Dim strProgRoot As String = IO.Path.GetPathRoot(Application.StartupPath)
            ' Only removable drives are listed, except the one holding the program and the omitted drives.
            For Each drive In di
                ' Suppose C:\ is fixed, E:\ and F:\ are removable, and F is in mstrOmitDrives.
                ' Then only "E:\" is listed, followed by Refresh. GetPathRoot also yields a form
                ' like "E:\", which excludes the drive the program runs from.
                If Not drive.Name = strProgRoot AndAlso drive.DriveType = DriveType.Removable _
                   AndAlso InStr(mstrOmitDrives, Strings.Left(drive.Name, 1)) <= 0 Then
                    cboThis.Items.Add(drive.Name)

                End If
            Next

            If cboThis.Items.Count > 0 Then
                blnFoundUSB = True
            Else
                ' Cancel leaves the loop with no drives, so the combo holds only Refresh and the
                ' button section below is skipped.
                If MsgBox(m_sMsg_0x6905922d_Could_not_find_any_Removable_Me, MsgBoxStyle.RetryCancel) = MsgBoxResult.Cancel Then Exit Do
            End If
        Loop
        cboThis.Items.Add(m_sMsg_0x54314258_Refresh)
        If blnFoundUSB Then
            ' mintFoundDrive is -1, so nothing is preselected. The Continue handlers report
            ' m_sMsg_Invalid_Loc until a drive is picked.
            cboThis.SelectedIndex = mintFoundDrive
            lblStatus.Text = m_sMsg_Select_Loc_USB & ": "
            btnChangeKeys.Visible = False
            btnExit.Visible = False
            cboThis.Visible = True
            btnContinue.Visible = False
            btnContinue2.Visible = False
            btnContinue3.Visible = False
            btnActiveBU.Visible = False
            btnBackupBU.Visible = False

            ' Only the button for the current step is shown. This is what makes the ActiveKey,
            ' BackupKey1 and BackupKey2 handlers run in sequence.
            Select Case intKeyStep
                Case eKeySteps.ActiveKey
                    btnContinue.Visible = True
                Case eKeySteps.BackupKey1
                    btnContinue2.Visible = True
                Case eKeySteps.BackupKey2
                    btnContinue3.Visible = True
                Case eKeySteps.ActiveBU
                    btnActiveBU.Visible = True
                    btnActiveBU.BringToFront()
                Case eKeySteps.BackupBU
                    btnBackupBU.Visible = True
                    btnBackupBU.BringToFront()
            End Select

        End If
    End Function

    ''' <summary>
    ''' Writes strDEK to the key file on strDrive, and strKEK too when it is not empty. Returns
    ''' False if the user cancels either prompt.
    ''' </summary>
    Public Function SaveToRemMedia(ByVal strDrive As String, ByRef strDEK As String, _
                                   Optional ByRef strKEK As String = "") As Boolean
        Dim mblnSaved As Boolean = False
        Dim blnDiffKey As Boolean = False

        ' Refuses a medium that already holds this DEK, that is, one where ImportePrivateDEKOnly
        ' returns the same string as strDEK. strDrive is not chosen again, so the user has to swap
        ' media in the same drive. For example, leaving the active key in place when the first
        ' backup is requested loops here until the medium is changed or Cancel is pressed.
        Do While blnDiffKey = False
            If System.IO.File.Exists(strDrive & "IT_VM_KEY.DAT") Then
                If Crypto2011.ImportePrivateDEKOnly(strDrive) = strDEK Then
                    Me.Cursor = Cursors.Default
                    If MsgBox(m_sMsg_Insert_Different_USB & vbNewLine & vbNewLine & m_sMsg_Click_OK, _
                              MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
                        Return (False)
                    End If
                    Me.Cursor = Cursors.WaitCursor
                Else
                    blnDiffKey = True
                End If
            Else
                blnDiffKey = True
            End If

        Loop
        mblnSaved = False
        ' Export errors are offered with Retry. Any other answer leaves mblnSaved False, and the
        ' method returns False.
        Do While mblnSaved = False
            Try
                Crypto2011.ExportKeys(strDrive, strDEK, strKEK, strKEK <> "")
                Me.Cursor = Cursors.Default
                mblnSaved = True
            Catch e As Exception
                If MsgBox(m_sMsg_Error & ": " & e.Message & vbNewLine & vbNewLine, MsgBoxStyle.RetryCancel) <> MsgBoxResult.Retry Then
                    Exit Do
                End If
            End Try
        Loop
        Return (mblnSaved)
    End Function

    ''' <summary>
    ''' Kills BelroVan processes by name. It repeats until a pass finds none or ten passes have run,
    ''' waiting 3000 ms after each pass that found one. If names are found in passes 1 and 2 but not
    ''' in pass 3, there are two waits before the loop ends. With blnClient True, only the
    ''' client-side names are targeted.
    ''' </summary>
    Private Sub KillVMProcs(Optional ByVal blnClient As Boolean = False)
        Dim oProc As Process
        Dim blnWentAway As Boolean = False
        Dim WentAway As Boolean = False
        Dim cnt As Integer = 0

        If blnClient Then
            Do While (cnt < 10) And (Not WentAway)

                blnWentAway = False
                Dim aProcs() As Process
                aProcs = Process.GetProcesses(".")

                ' A failure on one process, such as one that exits between listing and Kill, is
                ' swallowed so the pass continues.
                For Each oProc In aProcs
                    Try
                        ' ProcessName carries no extension. Trim, UCase and Option Compare Text
                        ' make the match ignore case.
                        Select Case Trim(UCase(oProc.ProcessName))
                            Case "CLICKYES"
                                If Not oProc.HasExited Then
                                    oProc.Kill()
                                End If
                                blnWentAway = True
                            Case "BELROVAN"
                                If Not oProc.HasExited Then
                                    oProc.Kill()
                                End If
                                blnWentAway = True
                            Case "VMSHELL"
                                If Not oProc.HasExited Then
                                    oProc.Kill()
                                End If
                                blnWentAway = True
                        End Select
                    Catch ex As Exception
                    End Try
                Next

                If blnWentAway = True Then
                    If cnt < 10 Then
                        Thread.Sleep(3000)
                        Application.DoEvents()
                        WentAway = False
                    Else
                        WentAway = True
                    End If
                    cnt += 1
                Else
                    WentAway = True
                End If
            Loop
            Exit Sub
        End If

        ' Server-side pass over the device clients, interfaces and server processes. It uses the
        ' same repeat rule as the client pass above.
        Do While (cnt < 10) And (Not WentAway)

            blnWentAway = False
            Dim aProcs() As Process
            aProcs = Process.GetProcesses(".")

            For Each oProc In aProcs
                Try

                    Select Case Trim(UCase(oProc.ProcessName))
                        Case "VMCLI_CA"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_CC"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_IC"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_ICA"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_IRM"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_PBX"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_R"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_VM"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_EL"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_EM"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_MB"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_RM"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_CR"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_CR_BW2W"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_CR_EXPEDIA"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_CR_SYNXIS"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_CR_TRAVELCLICK"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True

                        Case "VMCLI_CR_GENARES"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True
                        Case "VMCLI_CR_INNLINK"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True
                        ' Case labels in mixed case still match the uppercased name, because
                        ' Select Case follows Option Compare Text.
                        Case "vmCLI_CR_EZYIELD"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True
                        Case "vmCLI_CR_MAKERES"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True
                        Case "vmCLI_CR_CUBILIS"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True
                        Case "vmCLI_CR_PEGASUS"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True
                        Case "vmCLI_CR_INNPOINTS"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True
                        Case "vmCLI_CR_RESERVIT"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True
                        Case "vmCLI_CR_BELROVAN"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True
                        Case "vmCLI_CR_SITEMINDER"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True
                        Case "VMCLI_REM"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True
                        Case "VMXFER"
                            oProc.Kill()
                            blnWentAway = True
                        Case "VMSRV"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True
                        Case "IMPORTDB"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True
                        ' CLICKYES is killed but does not count as a hit, so on its own it does
                        ' not cause another pass.
                        Case "CLICKYES"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                        Case "VMSRV_SHELL"
                            If Not oProc.HasExited Then
                                oProc.Kill()
                            End If
                            blnWentAway = True
                    End Select

                Catch ex As Exception
                End Try
            Next

            If blnWentAway = True Then
                If cnt < 10 Then
                    Thread.Sleep(3000)
                    Application.DoEvents()
                    WentAway = False
                Else
                    WentAway = True
                End If
                cnt += 1
            Else
                WentAway = True
            End If
        Loop

    End Sub
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switches from the menu to the change-keys panel with only Exit and Change Keys visible,
    ''' which is the state btnChangeKeys_Click starts from.
    ''' </summary>
    Private Sub btnRotateKeys_Click(sender As Object, e As EventArgs) Handles btnRotateKeys.Click
        grpMenu.SendToBack()
        grpMenu.Visible = False
        grpChangeKeys.BringToFront()
        grpChangeKeys.Visible = True
        btnExit.Visible = True
        btnChangeKeys.Visible = True
        cboRemDrives.Visible = False
        lblStatus.Visible = False
        btnContinue.Visible = False
        btnContinue2.Visible = False
        btnContinue3.Visible = False
    End Sub

    ''' <summary>
    ''' Handles both copy buttons. It reads the DEK from the medium that holds the current key, then
    ''' lets the user pick a target. btnBackup2 also writes the KEK, while btnBackup1 writes the DEK
    ''' alone, matching the active copy made during rotation.
    ''' </summary>
    Private Sub btnBackup1_Click(sender As Object, e As EventArgs) Handles btnBackup1.Click, btnBackup2.Click
        Dim blnFound As Boolean = False
        Dim strFileName As String = "IT_VM_KEY.DAT"
        Dim strKeyStore As String = Nothing

        ' Repeats until FindKey locates the key file or the user cancels. Exceptions are shown and
        ' the prompt comes back.
        Do While Not blnFound
            Try
                If MsgBox(m_sMsg_Insert_Current_USB & vbNewLine & vbNewLine & m_sMsg_Click_OK, _
                          MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2) _
                          = MsgBoxResult.Ok Then
                    If Crypto2011.FindKey(strKeyStore, strFileName) Then
                        mstrDEK = Crypto2011.ImportePrivateDEKOnly(strKeyStore)
                        blnFound = True
                    End If
                Else
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Loop
        If blnFound Then
            ' The KEK comes from Crypto2011.mPrivateKEK and is processed the same way as in
            ' btnContinue_Click.
            If CType(sender, Button).Name = "btnBackup2" Then
                mstrKEK = Crypto2011.EncryptKey(Convert.ToBase64String(Crypto2011.mPrivateKEK.GetRsaDer))
            Else
                mstrKEK = ""
            End If
            lblBUStatus.Text = m_sMsg_Switch_Key
            ' IIf returns Object, which is converted here to eKeySteps. The step decides which
            ' combo and which button SelectRemDrive shows.
            meCurStep = IIf(CType(sender, Button).Name = "btnBackup1", eKeySteps.ActiveBU, eKeySteps.BackupBU)
            ' mstrDrive holds the source location until the user picks a target.
            mstrDrive = strKeyStore
            SelectRemDrive(meCurStep, mstrDrive)
        End If
    End Sub

    ''' <summary>
    ''' First backup step. It writes the DEK and the KEK, then asks for the second backup medium and
    ''' moves to BackupKey2.
    ''' </summary>
    Private Sub btnContinue2_Click(sender As Object, e As EventArgs) Handles btnContinue2.Click
        If cboRemDrives.SelectedIndex < 0 Then
            MsgBox(m_sMsg_Invalid_Loc)
        Else
            If cboRemDrives.Text = m_sMsg_0x54314258_Refresh Then
                SelectRemDrive(meCurStep, mstrDrive)
            Else

                mstrDrive = cboRemDrives.Text
                cboRemDrives.Visible = False
                btnContinue2.Visible = False

                If SaveToRemMedia(mstrDrive, mstrDEK, mstrKEK) Then
                    Me.Cursor = Cursors.Default
                    MsgBox(m_sMsg_Insert_Backup2 & vbNewLine & vbNewLine & m_sMsg_Click_OK & "...")
                    Me.Refresh()
                    Application.DoEvents()
                    meCurStep = eKeySteps.BackupKey2
                    SelectRemDrive(meCurStep, mstrDrive)
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Final rotation step. It stops processes, restarts SQL Server, stores the new keys,
    ''' re-encrypts card numbers and driver licenses with a round-trip check, then writes the last
    ''' medium. An exception in the main Try rolls back the key container and the database. The
    ''' Finally block closes the form and exits on both success and failure.
    ''' </summary>
    Private Sub btnContinue3_Click(sender As Object, e As EventArgs) Handles btnContinue3.Click
        Dim intCardType As Integer
        Dim myDecData As String
        Dim myEncData As String
        Dim myDecDataTest As String
        Dim myDecLic As String
        Dim myEncLic As String
        Dim myDecLicTest As String

        If cboRemDrives.SelectedIndex < 0 Then
            MsgBox(m_sMsg_Invalid_Loc)
        Else
            If cboRemDrives.Text = m_sMsg_0x54314258_Refresh Then
                SelectRemDrive(meCurStep, mstrDrive)
            Else

                mstrDrive = cboRemDrives.Text
                cboRemDrives.Visible = False
                btnContinue3.Visible = False
                Me.Cursor = Cursors.Default
                MsgBox(m_sMsg_Final_Warning & vbNewLine & vbNewLine & m_sMsg_If_Fails & vbNewLine & vbNewLine & m_sMsg_Click_OK & "...")
                Me.Cursor = Cursors.WaitCursor
                Me.Refresh()
                Application.DoEvents()

                lblStatus.Text = m_sMsg_Stopping_Devices & "..."
                Me.Refresh()
                Application.DoEvents()
                ' Processes are stopped before SQL Server is restarted.
                KillVMProcs()
                Try
                    lblStatus.Text = m_sMsg_Closing_SQL & "..."
                    Me.Refresh()
                    SQLServer.Dispose()


                    ' Stopping the named instance's service ends all of its connections. Each
                    ' Shell call waits up to 120000 ms for net to finish.
                    Shell("net stop mssql$belrovan", AppWinStyle.Hide, True, 120000)
                    DeviceServer.MySleep(2000)
                    Shell("net start mssql$belrovan", AppWinStyle.Hide, True, 120000)
                    DeviceServer.MySleep(2000)

                Catch ex As Exception
                    ' No database or key store write has happened yet on this path, so it closes
                    ' without restoring.
                    MsgBox(m_sMsg_Error_Restarting_SQL & vbNewLine & vbNewLine & ex.Message)
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                    Exit Sub
                End Try

                lblStatus.Text = m_sMsg_Reconnecting_SQL & "..."
                Me.Refresh()
                ' Reconnects as sa with the password built in frmMain_Load.
                SQLServer.Init(0, "", "", "sa", mstrDBPassword)
                Dim blnDBRunning As Boolean = False

                ' AccountingTimeStamp serves as a probe query, and the loop repeats until it
                ' succeeds. If the user cancels, the form closes with nothing written yet.
                Do While Not blnDBRunning
                    Try
                        AccountingTimeStamp()
                        blnDBRunning = True
                    Catch ex As Exception
                        If MsgBox(m_sMsg_Error_Restarting_SQL & vbNewLine & vbNewLine & ex.Message, _
                                  MsgBoxStyle.RetryCancel) <> MsgBoxResult.Retry Then
                            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                            Me.Close()
                            Exit Sub
                        End If
                    End Try
                Loop

                Try

                    ' myPubKEK holds the new public DEK, DER-encoded, Base64-encoded and passed
                    ' through EncryptKey. It goes into ePubKey of the first SystemParam row.
                    Dim myPubKEK As String = Crypto2011.EncryptKey(Convert.ToBase64String(Crypto2011.mPublicDEK.GetRsaDer))

                    lblStatus.Text = m_sMsg_Storing_Key & "..."
                    Me.Refresh()
                    Application.DoEvents()
                    Dim dt As DataTable = Business.Management.GetSystemParamDT()

                    dt.Rows(0)!ePubKey = myPubKEK
                    SQLServer.UpdateByDataTable(dt, "")
                    ' The database and the key store change before any data is re-encrypted. From
                    ' here on, a failure needs the rollback below, not just a close.
                    Crypto2011.SaveKEKtoKeyStore()
                    Dim strSQL As String = ""

                    prgEncrypt.Minimum = 0
                    prgEncrypt.Step = 1
                    prgEncrypt.BringToFront()
                    prgEncrypt.Visible = True
                    lblStatus.Text = m_sMsg_ReEncrypting_CC & "..."
                    Me.Refresh()
                    Application.DoEvents()
                    ' Only values of 24 characters or more are selected. IsNull turns NULL into an
                    ' empty string, so NULL and short values stay untouched.
                    strSQL = "Select * From CCAuth Where Len(IsNull(CCNum,'')) >= 24"
                    Dim dt0 As DataTable = SQLServer.ExecSQLReturnDT(strSQL, "CCAuth")
                    If Not dt0 Is Nothing Then
                        If dt0.Rows.Count > 0 Then
                            prgEncrypt.Maximum = dt0.Rows.Count
                            prgEncrypt.Value = 0
                            Dim dr0 As DataRow
                            For Each dr0 In dt0.Rows
                                ' The bar advances once per row, including rows that are later
                                ' skipped.
                                prgEncrypt.PerformStep()
                                prgEncrypt.Refresh()
                                ' A row whose CCNum equals the test value throws before any CCAuth
                                ' write, which runs the restore path.
                                If Not IsDBNull(dr0("CCNum")) Then
                                    '1234567890123456 TEST
                                    If dr0("CCNum") = "1234567890123456" Then Throw New Exception(m_sMsg_0x8b355327_Debug_Testing_of_Database_Resto)
                                End If

                                Try
                                    ' A value the old key cannot decrypt becomes an empty string,
                                    ' and the row is left as it is.
                                    myDecData = Crypto2011.DecryptOldData(dr0("CCNum"))
                                Catch
                                    myDecData = ""
                                End Try
                                If myDecData <> "" Then
                                    ' Validation is skipped for values of exactly four characters
                                    ' or starting with XXXX, and those are re-encrypted directly.
                                    ' Any other value must pass IsValidCard. A failing value jumps
                                    ' to DONEWITHCC and keeps its old ciphertext. For example,
                                    ' "XXXX1111" is re-encrypted, while a 16-digit number that
                                    ' fails the check is skipped.
                                    If myDecData.Length <> 4 AndAlso Strings.Left(myDecData, 4) <> "XXXX" Then
                                        If Not CreditCard.IsValidCard(myDecData, intCardType) Then
                                            GoTo DONEWITHCC
                                        End If
                                    End If

                                    ' Round trip: the new ciphertext is kept only if decrypting it
                                    ' gives back the same text. An empty result or a mismatch
                                    ' throws, which aborts the run into the rollback.
                                    myEncData = Crypto2011.EncryptData(myDecData)
                                    If myEncData <> "" Then
                                        myDecDataTest = Crypto2011.DecryptData(myEncData)
                                        If myDecData = myDecDataTest Then
                                            dr0("CCNum") = myEncData
                                        Else
                                            Throw New Exception(m_sMsg_0x284ac068_Failed_to_reencrypt_CCAuthID & ": " & _
                                                                dr0("CCAuthID") & " !")
                                        End If
                                    Else
                                        Throw New Exception(m_sMsg_0x284ac068_Failed_to_reencrypt_CCAuthID & ": " & _
                                                           dr0("CCAuthID") & " ")
                                    End If

                                End If
' Skipped cards land here with their row unchanged.
DONEWITHCC:
                                Application.DoEvents()
                            Next

                            ' Rows change only in dt0 until this single write, so a throw inside
                            ' the loop writes no CCAuth rows.
                            SQLServer.UpdateByDataTable(dt0, "")

                        End If
                    End If

                    lblStatus.Text = m_sMsg_ReEncrypting_DL & "..."
                    Me.Refresh()
                    Application.DoEvents()
                    ' The same length filter applies to GuestHistory.DriverLicense. These values
                    ' are not validated before re-encryption.
                    strSQL = "Select * From GuestHistory Where Len(IsNull(DriverLicense,'')) >= 24"
                    dt0 = SQLServer.ExecSQLReturnDT(strSQL, "GuestHistory")
                    If Not dt0 Is Nothing Then
                        If dt0.Rows.Count > 0 Then
                            prgEncrypt.Maximum = dt0.Rows.Count
                            prgEncrypt.Value = 0
                            Dim dr0 As DataRow
                            For Each dr0 In dt0.Rows
                                prgEncrypt.PerformStep()
                                prgEncrypt.Refresh()
                                Try
                                    myDecLic = Crypto2011.DecryptOldData(dr0("DriverLicense"))
                                Catch
                                    myDecLic = ""
                                End Try
                                If myDecLic <> "" Then

                                    myEncLic = Crypto2011.EncryptData(myDecLic)
                                    If myEncLic <> "" Then
                                        myDecLicTest = Crypto2011.DecryptData(myEncLic)
                                        If myDecLic = myDecLicTest Then
                                            dr0("DriverLicense") = myEncLic
                                        Else
                                            Throw New Exception(m_sMsg_0x8c49b5cf_Failed_to_reencrypt_Drivers_Li & ": " & _
                                                                dr0("DriverLicense") & " !")
                                        End If
                                    Else
                                        Throw New Exception(m_sMsg_0x8c49b5cf_Failed_to_reencrypt_Drivers_Li & ": " & _
                                                           dr0("DriverLicense") & " !")
                                    End If
                                End If
                            Next
                            ' A single write after the loop, as for CCAuth.
                            SQLServer.UpdateByDataTable(dt0, "")
                        End If
                    End If

                    prgEncrypt.SendToBack()
                    prgEncrypt.Visible = False

                    lblStatus.Text = m_sMsg_Saving_New_Key_Final & "..."
                    Me.Refresh()
                    Application.DoEvents()
                    ' The last copy is written only after both tables are saved. If it fails, the
                    ' exception triggers the rollback, while the two media written earlier already
                    ' hold the new keys.
                    If Not SaveToRemMedia(mstrDrive, mstrDEK, mstrKEK) Then
                        Throw New Exception(m_sMsg_Error_Saving_Final)
                    Else
                        lblStatus.Text = m_sMsg_Complete
                        Me.Refresh()
                        Application.DoEvents()
                        ' DialogResult is set to OK here, but the Finally block still closes the
                        ' form and exits.
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        SetSecurityLog(m_sMsg_Rotate_Keys, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, True, Utility.eSecLog.eSuccess)
                        ' SystemParam.e2011 receives EncryptKey of the Base64 form of
                        ' "KeysChanged!". Afterwards, the SecEmployeePermission rows for
                        ' FunctionID 66 are deleted.
                        strSQL = "Update SystemParam Set " & _
                                 "e2011 = '" & Crypto2011.EncryptKey((Convert.ToBase64String(Encoding.UTF8.GetBytes("KeysChanged!")))) & "'"
                        SQLServer.ExecSQL(strSQL)
                        strSQL = "Delete From SecEmployeePermission Where FunctionID = 66"
                        SQLServer.ExecSQL(strSQL)
                        MsgBox(m_sMsg_Final_Instructions1 & vbNewLine & vbNewLine & m_sMsg_Final_Instructions2)
                    End If

                Catch ex As Exception
                    lblStatus.Text = m_sMsg_Error_Dur_Encryp
                    Me.Refresh()
                    Application.DoEvents()
                    ' The same log call as on success, but with False as the fifth argument.
                    SetSecurityLog(m_sMsg_Rotate_Keys, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, False, Utility.eSecLog.eSuccess)
                    MsgBox(m_sMsg_Error_Occurred & vbNewLine & vbNewLine & m_sMsg_Error & ": " & ex.Message & vbNewLine & vbNewLine & _
                           m_sMsg_Sys_Exit & vbNewLine & vbNewLine & _
                           m_sMsg_Click_OK & "...")
                    ' This puts the key captured in btnChangeKeys_Click back into the
                    ' "BelroVan" container. Errors here are swallowed so that the database
                    ' restore below is still attempted.
                    Try
                        'Next line is just in-case from a prev attempt
                        If mKC.FetchContainerNames(True) Then
                            ' Only a container named "BelroVan", compared ignoring case, is
                            ' touched. If none exists at this point, nothing is put back.
                            For i As Integer = 0 To mKC.GetNumContainers(True) - 1
                                If mKC.GetNthContainerName(True, i) = "BelroVan" Then
                                    mKC.OpenContainer("BelroVan", True, True)
                                    If mOldPrivateKEK IsNot Nothing Then
                                        mKC.ImportPrivateKey(mOldPrivateKEK, True)
                                    Else
                                        If Not mKC.DeleteContainer() Then MsgBox(m_sMsg_Error_Delete & ": " & mKC.LastErrorText)
                                    End If
                                    mKC.CloseContainer()

                                    Exit For
                                End If

                            Next
                        End If
                    Catch

                    End Try
                    Try
                        Me.Cursor = Cursors.WaitCursor
                        ' msBackupFile is the backup taken in btnChangeKeys_Click. RestoreDatabase
                        ' releases the shared connection itself.
                        RestoreDatabase(msBackupFile)
                        Me.Cursor = Cursors.Default
                        MsgBox(m_sMsg_Restore_Success)
                    Catch ex3 As Exception
                        MsgBox(m_sMsg_Restore_Error)
                    End Try
                    Try
                        ' Exit is requested here and again in the Finally block.
                        Application.Exit()
                    Catch
                    End Try
                Finally
                    ' Runs after success and after rollback alike. It returns the panels to the
                    ' menu state before the form closes and the application exits.
                    grpChangeKeys.SendToBack()
                    grpChangeKeys.Visible = False
                    grpMenu.BringToFront()
                    grpMenu.Visible = True
                    Me.Cursor = Cursors.Default
                    Me.Close()

                    ' StopSCK(False) is called before exit on both outcomes.
                    DeviceServer.StopSCK(False)
                    'stop sckvalidation

                    Try
                        Application.Exit()
                    Catch
                        Try
                            Application.Exit()
                        Catch
                            Try
                                Application.Exit()
                            Catch

                            End Try
                        End Try
                    End Try

                End Try


            End If
        End If
    End Sub

    ''' <summary>
    ''' Target step for a backup copy. It writes the DEK and the KEK, asks the user to put the
    ''' active key back, and restores the menu buttons, even if the write was cancelled.
    ''' </summary>
    Private Sub btnBackupBU_Click(sender As Object, e As EventArgs) Handles btnBackupBU.Click
        If cboBUDrives.SelectedIndex < 0 Then
            MsgBox(m_sMsg_Invalid_Loc)
        Else

            ' cboBUDrives has no SelectionChangeCommitted handler, so Refresh there takes effect
            ' only through this button.
            If cboBUDrives.Text = m_sMsg_0x54314258_Refresh Then
                SelectRemDrive(meCurStep, mstrDrive)
            Else

                mstrDrive = cboBUDrives.Text
                If SaveToRemMedia(mstrDrive, mstrDEK, mstrKEK) Then
                    MsgBox(m_sMsg_0x0a3e47d0_Copy_Successful)
                End If
                MsgBox(m_sMsg_ReSeat_Active)
                cboBUDrives.Visible = False
                lblBUStatus.Visible = False
                btnBackupBU.Visible = False
                btnRotateKeys.Visible = True
                btnBackup1.Visible = True
                btnBackup2.Visible = True
                btnRestoreKEK.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Target step for an active copy. btnBackup1_Click cleared mstrKEK, so only the DEK is
    ''' written. The menu comes back whether or not the write succeeded.
    ''' </summary>
    Private Sub btnActiveBU_Click(sender As Object, e As EventArgs) Handles btnActiveBU.Click
        If cboBUDrives.SelectedIndex < 0 Then
            MsgBox(m_sMsg_Invalid_Loc)
        Else

            If cboBUDrives.Text = m_sMsg_0x54314258_Refresh Then
                SelectRemDrive(meCurStep, mstrDrive)
            Else

                mstrDrive = cboBUDrives.Text
                If SaveToRemMedia(mstrDrive, mstrDEK, mstrKEK) Then
                    MsgBox(m_sMsg_Backup_Success)
                End If
                cboBUDrives.Visible = False
                lblBUStatus.Visible = False
                btnActiveBU.Visible = False
                btnRotateKeys.Visible = True
                btnBackup1.Visible = True
                btnBackup2.Visible = True
                btnRestoreKEK.Visible = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the local key store from backup media. It loops until FindKey finds the key file
    ''' and ImportePrivateKEKOnly returns a non-empty KEK. After confirmation it loads that KEK into
    ''' Crypto2011 and saves it to the key store. On success the form closes, processes are stopped
    ''' and the application exits. A save error is shown, and the form stays open.
    ''' </summary>
    Private Sub btnRestoreKEK_Click(sender As Object, e As EventArgs) Handles btnRestoreKEK.Click
        Dim blnFound As Boolean = False
        Dim strFileName As String = "IT_VM_KEY.DAT"
        Dim strKeyStore As String = Nothing

        If MsgBox(m_sMsg_Restore_Warning & vbNewLine & _
                  vbNewLine & m_sMsg_Click_OK & "...", MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2) = _
                       MsgBoxResult.Ok Then
            Do While Not blnFound
                Try
                    If MsgBox(m_sMsg_Insert_Latest & vbNewLine & vbNewLine & m_sMsg_Click_OK, _
                              MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2) = _
                              MsgBoxResult.Ok Then
                        If Crypto2011.FindKey(strKeyStore, strFileName) Then
                            mstrKEK = Crypto2011.ImportePrivateKEKOnly(strKeyStore)
                            ' An empty KEK keeps the loop asking for another medium.
                            If mstrKEK <> "" Then blnFound = True
                        End If
                    Else
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Loop
            If blnFound Then
                If MsgBox(m_sMsg_Key_Found & vbNewLine & vbNewLine & _
                          m_sMsg_Key_Store_Overwrite & vbNewLine & _
                          vbNewLine & m_sMsg_Click_OK & "...", MsgBoxStyle.OkCancel + _
                          MsgBoxStyle.DefaultButton2) = MsgBoxResult.Ok Then
                    ' The KEK read from the medium is loaded before the key store is written.
                    Crypto2011.LoadKEK(mstrKEK)
                    Try
                        Crypto2011.SaveKEKtoKeyStore()
                        MsgBox(m_sMsg_Key_Restore_Success & vbNewLine & _
                               vbNewLine & m_sMsg_Restart_Prompt)
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                        KillVMProcs()
                        DeviceServer.StopSCK(False)
                        Application.Exit()
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End If
            Else
                MsgBox(m_sMsg_Key_Store_Not_Found)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picking Refresh in the rotation combo rescans at once. LCase changes nothing here, because
    ''' Option Compare Text already ignores case.
    ''' </summary>
    Private Sub cboRemDrives_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboRemDrives.SelectionChangeCommitted
        If LCase(cboRemDrives.Items(cboRemDrives.SelectedIndex)) = m_sMsg_0x54314258_Refresh Then SelectRemDrive(meCurStep, mstrDrive)
    End Sub
End Class
