' Builds a borderless, fixed-layout audit screen in which each step gets a caption label, a
' "PROGRESS" label and a progress bar inside one group box, plus two picture boxes used as Process
' and Cancel buttons. The buttons start hidden and Load reveals them. A Process click hides both
' and runs PerformNightAudit on the UI thread, while Cancel hands control to the LoadMDIChild
' handler by raising that event with a form index. Mouse enter and leave swap each button's
' picture between translated images.
Imports BelroVan.Business


Partial Public Class frmAccNig_OneBut
    Inherits System.Windows.Forms.Form


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAccNig_OneBut))
        Me.grpOneButton = New System.Windows.Forms.GroupBox()
        Me.prgUpdNightCnt = New System.Windows.Forms.ProgressBar()
        Me.lblUpdNightCntProgress = New System.Windows.Forms.Label()
        Me.lbllUpdNightCnt = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.PictureBox()
        Me.btnProcess = New System.Windows.Forms.PictureBox()
        Me.prgPostRoomTax = New System.Windows.Forms.ProgressBar()
        Me.lblPostRoom = New System.Windows.Forms.Label()
        Me.prgArchiveData = New System.Windows.Forms.ProgressBar()
        Me.prgVerifyMatrix = New System.Windows.Forms.ProgressBar()
        Me.prgCCTrans = New System.Windows.Forms.ProgressBar()
        Me.prgUpdAcctTotals = New System.Windows.Forms.ProgressBar()
        Me.prgUpdGuestLedger = New System.Windows.Forms.ProgressBar()
        Me.prgRollOverDate = New System.Windows.Forms.ProgressBar()
        Me.prgOccSnap = New System.Windows.Forms.ProgressBar()
        Me.prgUpdStats = New System.Windows.Forms.ProgressBar()
        Me.prgUpdMrktgDb = New System.Windows.Forms.ProgressBar()
        Me.lblUpdAcctTotals = New System.Windows.Forms.Label()
        Me.lblArchiveProgress = New System.Windows.Forms.Label()
        Me.lblVerifyMatrix = New System.Windows.Forms.Label()
        Me.lblCCProcess = New System.Windows.Forms.Label()
        Me.lblBalances = New System.Windows.Forms.Label()
        Me.lblRollOver = New System.Windows.Forms.Label()
        Me.lblOccSnapShot = New System.Windows.Forms.Label()
        Me.lblUpdateStats = New System.Windows.Forms.Label()
        Me.lblMarketing = New System.Windows.Forms.Label()
        Me.lblArchiveData = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpOneButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOneButton
        '
        Me.grpOneButton.Controls.Add(Me.prgUpdNightCnt)
        Me.grpOneButton.Controls.Add(Me.lblUpdNightCntProgress)
        Me.grpOneButton.Controls.Add(Me.lbllUpdNightCnt)
        Me.grpOneButton.Controls.Add(Me.btnCancel)
        Me.grpOneButton.Controls.Add(Me.btnProcess)
        Me.grpOneButton.Controls.Add(Me.prgPostRoomTax)
        Me.grpOneButton.Controls.Add(Me.lblPostRoom)
        Me.grpOneButton.Controls.Add(Me.prgArchiveData)
        Me.grpOneButton.Controls.Add(Me.prgVerifyMatrix)
        Me.grpOneButton.Controls.Add(Me.prgCCTrans)
        Me.grpOneButton.Controls.Add(Me.prgUpdAcctTotals)
        Me.grpOneButton.Controls.Add(Me.prgUpdGuestLedger)
        Me.grpOneButton.Controls.Add(Me.prgRollOverDate)
        Me.grpOneButton.Controls.Add(Me.prgOccSnap)
        Me.grpOneButton.Controls.Add(Me.prgUpdStats)
        Me.grpOneButton.Controls.Add(Me.prgUpdMrktgDb)
        Me.grpOneButton.Controls.Add(Me.lblUpdAcctTotals)
        Me.grpOneButton.Controls.Add(Me.lblArchiveProgress)
        Me.grpOneButton.Controls.Add(Me.lblVerifyMatrix)
        Me.grpOneButton.Controls.Add(Me.lblCCProcess)
        Me.grpOneButton.Controls.Add(Me.lblBalances)
        Me.grpOneButton.Controls.Add(Me.lblRollOver)
        Me.grpOneButton.Controls.Add(Me.lblOccSnapShot)
        Me.grpOneButton.Controls.Add(Me.lblUpdateStats)
        Me.grpOneButton.Controls.Add(Me.lblMarketing)
        Me.grpOneButton.Controls.Add(Me.lblArchiveData)
        Me.grpOneButton.Controls.Add(Me.Label15)
        Me.grpOneButton.Controls.Add(Me.Label10)
        Me.grpOneButton.Controls.Add(Me.Label13)
        Me.grpOneButton.Controls.Add(Me.Label8)
        Me.grpOneButton.Controls.Add(Me.Label14)
        Me.grpOneButton.Controls.Add(Me.Label12)
        Me.grpOneButton.Controls.Add(Me.Label11)
        Me.grpOneButton.Controls.Add(Me.Label4)
        Me.grpOneButton.Controls.Add(Me.Label1)
        Me.grpOneButton.Location = New System.Drawing.Point(8, 0)
        Me.grpOneButton.Name = "grpOneButton"
        Me.grpOneButton.Size = New System.Drawing.Size(900, 608)
        Me.grpOneButton.TabIndex = 31
        Me.grpOneButton.TabStop = False
        Me.grpOneButton.Text = "ONE BUTTON AUDIT"
        '
        'prgUpdNightCnt
        '
        Me.prgUpdNightCnt.Location = New System.Drawing.Point(464, 583)
        Me.prgUpdNightCnt.Name = "prgUpdNightCnt"
        Me.prgUpdNightCnt.Size = New System.Drawing.Size(336, 16)
        Me.prgUpdNightCnt.TabIndex = 35
        '
        'lblUpdNightCntProgress
        '
        Me.lblUpdNightCntProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUpdNightCntProgress.Location = New System.Drawing.Point(464, 565)
        Me.lblUpdNightCntProgress.Name = "lblUpdNightCntProgress"
        Me.lblUpdNightCntProgress.Size = New System.Drawing.Size(336, 16)
        Me.lblUpdNightCntProgress.TabIndex = 34
        Me.lblUpdNightCntProgress.Text = "PROGRESS"
        Me.lblUpdNightCntProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbllUpdNightCnt
        '
        Me.lbllUpdNightCnt.Location = New System.Drawing.Point(152, 566)
        Me.lbllUpdNightCnt.Name = "lbllUpdNightCnt"
        Me.lbllUpdNightCnt.Size = New System.Drawing.Size(296, 32)
        Me.lbllUpdNightCnt.TabIndex = 33
        Me.lbllUpdNightCnt.Text = "UPDATE NIGHT COUNTER"
        Me.lbllUpdNightCnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(24, 88)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 46)
        Me.btnCancel.TabIndex = 32
        Me.btnCancel.TabStop = False
        Me.btnCancel.Visible = False
        '
        'btnProcess
        '
        Me.btnProcess.BackColor = System.Drawing.Color.Transparent
        Me.btnProcess.Image = CType(resources.GetObject("btnProcess.Image"), System.Drawing.Image)
        Me.btnProcess.Location = New System.Drawing.Point(24, 32)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(93, 46)
        Me.btnProcess.TabIndex = 31
        Me.btnProcess.TabStop = False
        Me.btnProcess.Visible = False
        '
        'prgPostRoomTax
        '
        Me.prgPostRoomTax.Location = New System.Drawing.Point(464, 44)
        Me.prgPostRoomTax.Name = "prgPostRoomTax"
        Me.prgPostRoomTax.Size = New System.Drawing.Size(336, 16)
        Me.prgPostRoomTax.TabIndex = 3
        '
        'lblPostRoom
        '
        Me.lblPostRoom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPostRoom.Location = New System.Drawing.Point(464, 28)
        Me.lblPostRoom.Name = "lblPostRoom"
        Me.lblPostRoom.Size = New System.Drawing.Size(336, 16)
        Me.lblPostRoom.TabIndex = 2
        Me.lblPostRoom.Text = "PROGRESS"
        Me.lblPostRoom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'prgArchiveData
        '
        Me.prgArchiveData.Location = New System.Drawing.Point(464, 535)
        Me.prgArchiveData.Name = "prgArchiveData"
        Me.prgArchiveData.Size = New System.Drawing.Size(336, 16)
        Me.prgArchiveData.TabIndex = 30
        '
        'prgVerifyMatrix
        '
        Me.prgVerifyMatrix.Location = New System.Drawing.Point(464, 482)
        Me.prgVerifyMatrix.Name = "prgVerifyMatrix"
        Me.prgVerifyMatrix.Size = New System.Drawing.Size(336, 16)
        Me.prgVerifyMatrix.TabIndex = 27
        '
        'prgCCTrans
        '
        Me.prgCCTrans.Location = New System.Drawing.Point(464, 427)
        Me.prgCCTrans.Name = "prgCCTrans"
        Me.prgCCTrans.Size = New System.Drawing.Size(336, 16)
        Me.prgCCTrans.TabIndex = 24
        '
        'prgUpdAcctTotals
        '
        Me.prgUpdAcctTotals.Location = New System.Drawing.Point(464, 260)
        Me.prgUpdAcctTotals.Name = "prgUpdAcctTotals"
        Me.prgUpdAcctTotals.Size = New System.Drawing.Size(336, 16)
        Me.prgUpdAcctTotals.TabIndex = 21
        '
        'prgUpdGuestLedger
        '
        Me.prgUpdGuestLedger.Location = New System.Drawing.Point(464, 372)
        Me.prgUpdGuestLedger.Name = "prgUpdGuestLedger"
        Me.prgUpdGuestLedger.Size = New System.Drawing.Size(336, 16)
        Me.prgUpdGuestLedger.TabIndex = 18
        '
        'prgRollOverDate
        '
        Me.prgRollOverDate.Location = New System.Drawing.Point(464, 316)
        Me.prgRollOverDate.Name = "prgRollOverDate"
        Me.prgRollOverDate.Size = New System.Drawing.Size(336, 16)
        Me.prgRollOverDate.TabIndex = 15
        '
        'prgOccSnap
        '
        Me.prgOccSnap.Location = New System.Drawing.Point(464, 206)
        Me.prgOccSnap.Name = "prgOccSnap"
        Me.prgOccSnap.Size = New System.Drawing.Size(336, 16)
        Me.prgOccSnap.TabIndex = 12
        '
        'prgUpdStats
        '
        Me.prgUpdStats.Location = New System.Drawing.Point(464, 151)
        Me.prgUpdStats.Name = "prgUpdStats"
        Me.prgUpdStats.Size = New System.Drawing.Size(336, 16)
        Me.prgUpdStats.TabIndex = 9
        '
        'prgUpdMrktgDb
        '
        Me.prgUpdMrktgDb.Location = New System.Drawing.Point(464, 96)
        Me.prgUpdMrktgDb.Name = "prgUpdMrktgDb"
        Me.prgUpdMrktgDb.Size = New System.Drawing.Size(336, 16)
        Me.prgUpdMrktgDb.TabIndex = 6
        '
        'lblUpdAcctTotals
        '
        Me.lblUpdAcctTotals.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUpdAcctTotals.Location = New System.Drawing.Point(464, 244)
        Me.lblUpdAcctTotals.Name = "lblUpdAcctTotals"
        Me.lblUpdAcctTotals.Size = New System.Drawing.Size(336, 16)
        Me.lblUpdAcctTotals.TabIndex = 20
        Me.lblUpdAcctTotals.Text = "PROGRESS"
        Me.lblUpdAcctTotals.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblArchiveProgress
        '
        Me.lblArchiveProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblArchiveProgress.Location = New System.Drawing.Point(464, 518)
        Me.lblArchiveProgress.Name = "lblArchiveProgress"
        Me.lblArchiveProgress.Size = New System.Drawing.Size(336, 16)
        Me.lblArchiveProgress.TabIndex = 29
        Me.lblArchiveProgress.Text = "PROGRESS"
        Me.lblArchiveProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVerifyMatrix
        '
        Me.lblVerifyMatrix.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVerifyMatrix.Location = New System.Drawing.Point(464, 465)
        Me.lblVerifyMatrix.Name = "lblVerifyMatrix"
        Me.lblVerifyMatrix.Size = New System.Drawing.Size(336, 16)
        Me.lblVerifyMatrix.TabIndex = 26
        Me.lblVerifyMatrix.Text = "PROGRESS"
        Me.lblVerifyMatrix.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCCProcess
        '
        Me.lblCCProcess.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCCProcess.Location = New System.Drawing.Point(464, 410)
        Me.lblCCProcess.Name = "lblCCProcess"
        Me.lblCCProcess.Size = New System.Drawing.Size(336, 16)
        Me.lblCCProcess.TabIndex = 23
        Me.lblCCProcess.Text = "PROGRESS"
        Me.lblCCProcess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBalances
        '
        Me.lblBalances.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBalances.Location = New System.Drawing.Point(464, 356)
        Me.lblBalances.Name = "lblBalances"
        Me.lblBalances.Size = New System.Drawing.Size(336, 16)
        Me.lblBalances.TabIndex = 17
        Me.lblBalances.Text = "PROGRESS"
        Me.lblBalances.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRollOver
        '
        Me.lblRollOver.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRollOver.Location = New System.Drawing.Point(464, 300)
        Me.lblRollOver.Name = "lblRollOver"
        Me.lblRollOver.Size = New System.Drawing.Size(336, 16)
        Me.lblRollOver.TabIndex = 14
        Me.lblRollOver.Text = "PROGRESS"
        Me.lblRollOver.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOccSnapShot
        '
        Me.lblOccSnapShot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOccSnapShot.Location = New System.Drawing.Point(464, 190)
        Me.lblOccSnapShot.Name = "lblOccSnapShot"
        Me.lblOccSnapShot.Size = New System.Drawing.Size(336, 16)
        Me.lblOccSnapShot.TabIndex = 11
        Me.lblOccSnapShot.Text = "PROGRESS"
        Me.lblOccSnapShot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUpdateStats
        '
        Me.lblUpdateStats.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUpdateStats.Location = New System.Drawing.Point(464, 135)
        Me.lblUpdateStats.Name = "lblUpdateStats"
        Me.lblUpdateStats.Size = New System.Drawing.Size(336, 16)
        Me.lblUpdateStats.TabIndex = 8
        Me.lblUpdateStats.Text = "PROGRESS"
        Me.lblUpdateStats.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMarketing
        '
        Me.lblMarketing.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMarketing.Location = New System.Drawing.Point(464, 80)
        Me.lblMarketing.Name = "lblMarketing"
        Me.lblMarketing.Size = New System.Drawing.Size(336, 16)
        Me.lblMarketing.TabIndex = 5
        Me.lblMarketing.Text = "PROGRESS"
        Me.lblMarketing.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblArchiveData
        '
        Me.lblArchiveData.Location = New System.Drawing.Point(152, 519)
        Me.lblArchiveData.Name = "lblArchiveData"
        Me.lblArchiveData.Size = New System.Drawing.Size(296, 32)
        Me.lblArchiveData.TabIndex = 28
        Me.lblArchiveData.Text = "ARCHIVE DATA RECORDS"
        Me.lblArchiveData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(152, 467)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(296, 32)
        Me.Label15.TabIndex = 25
        Me.Label15.Text = "VERIFY RESERVATION MATRIX"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(152, 413)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(296, 32)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "CREDIT CARD TRANSMITTAL"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(152, 252)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(296, 24)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "UPDATE ACCOUNTING TOTALS"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(152, 356)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(296, 46)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "UPDATE GUEST LEDGER BALANCE"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(152, 300)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(296, 32)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "ROLL OVER DATE"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(152, 191)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(296, 32)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "OCCUPANCY SNAP SHOT"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(152, 137)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(296, 32)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "UPDATE STATISTICS"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(152, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(296, 32)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "UPDATE MARKETING TABLES"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(152, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(296, 32)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "POST ROOM AND TAX"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmAccNig_OneBut
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpOneButton)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccNig_OneBut"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpOneButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Overridable so a derived form can change or add to how LoadMDIChild is raised.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

    Private Sub frmAccNig_OneBut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both buttons are created hidden and are shown only here, once the form has loaded.
        btnProcess.Visible = True
        ' btnProcess_Click checks this flag before starting, so it must be true for the first
        ' click to do anything.
        btnProcess.Enabled = True
        btnCancel.Visible = True
    End Sub

    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        ' The Enabled flag is the busy guard. PerformNightAudit runs synchronously on the UI
        ' thread, so a second click during the audit does nothing.
        If btnProcess.Enabled = True Then
            btnProcess.Enabled = False
            btnProcess.Visible = False
            btnCancel.Visible = False
            ' Repaints now so the hidden buttons vanish before the long audit blocks the message
            ' loop.
            Me.Refresh()
            Call PerformNightAudit()
            ' Only Enabled is restored. Both buttons stay hidden, so the audit cannot be started
            ' twice from one load of this form. If PerformNightAudit throws, this line is skipped
            ' and the button stays disabled.
            btnProcess.Enabled = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel does not close this form itself. What happens is left to whoever handles
        ' LoadMDIChild for this index.
        Dim FrmInfo As New MDIChildEventArgs
        ' The index identifies the request to the LoadMDIChild handler, and the sender passed with
        ' it is this form.
        FrmInfo.FrmIndex = 36
        ChildFormRaiseEvent(FrmInfo)
    End Sub

    Private Sub btnProcess_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.MouseEnter
        ' Enter and leave swap between the _B and _G images, so both keys must exist under
        ' "frmSAM_pics".
        btnProcess.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_B")
    End Sub

    Private Sub btnProcess_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.MouseLeave
        ' Until the first leave, the picture is the one InitializeComponent read from this form's
        ' resource file, not a translated image.
        btnProcess.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_G")
    End Sub

    Private Sub btnCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub btnCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        ' This is the same swap as on the Process button, using the Cancel keys.
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub
End Class
