<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetPeakCopy
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetPeakCopy))
        Me.grpCopyFrom = New System.Windows.Forms.GroupBox()
        Me.grpPlanCode = New System.Windows.Forms.GroupBox()
        Me.rbPlanCodeAll = New System.Windows.Forms.RadioButton()
        Me.rbPlanCodeSel = New System.Windows.Forms.RadioButton()
        Me.lblCopySource = New System.Windows.Forms.Label()
        Me.grpRoomTypes = New System.Windows.Forms.GroupBox()
        Me.rbRmTypeAll = New System.Windows.Forms.RadioButton()
        Me.rbRmTypeSel = New System.Windows.Forms.RadioButton()
        Me.grpCopyTo = New System.Windows.Forms.GroupBox()
        Me.chkOverwrite = New System.Windows.Forms.CheckBox()
        Me.txtPeakDateDesc = New System.Windows.Forms.TextBox()
        Me.grpWeekDays = New System.Windows.Forms.GroupBox()
        Me.ChkSaturday = New System.Windows.Forms.CheckBox()
        Me.ChkFriday = New System.Windows.Forms.CheckBox()
        Me.ChkThursday = New System.Windows.Forms.CheckBox()
        Me.ChkWednesday = New System.Windows.Forms.CheckBox()
        Me.ChkTuesday = New System.Windows.Forms.CheckBox()
        Me.chkMonday = New System.Windows.Forms.CheckBox()
        Me.ChkSunday = New System.Windows.Forms.CheckBox()
        Me.pbEnd = New System.Windows.Forms.PictureBox()
        Me.lblPeakDateDesc = New System.Windows.Forms.Label()
        Me.txtDtTo = New System.Windows.Forms.TextBox()
        Me.lblDateEnd = New System.Windows.Forms.Label()
        Me.pbStart = New System.Windows.Forms.PictureBox()
        Me.txtDtFrom = New System.Windows.Forms.TextBox()
        Me.lblDateStart = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.grpCopyFrom.SuspendLayout()
        Me.grpPlanCode.SuspendLayout()
        Me.grpRoomTypes.SuspendLayout()
        Me.grpCopyTo.SuspendLayout()
        Me.grpWeekDays.SuspendLayout()
        CType(Me.pbEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpCopyFrom
        '
        Me.grpCopyFrom.Controls.Add(Me.grpPlanCode)
        Me.grpCopyFrom.Controls.Add(Me.lblCopySource)
        Me.grpCopyFrom.Controls.Add(Me.grpRoomTypes)
        Me.grpCopyFrom.Location = New System.Drawing.Point(8, 8)
        Me.grpCopyFrom.Name = "grpCopyFrom"
        Me.grpCopyFrom.Size = New System.Drawing.Size(456, 200)
        Me.grpCopyFrom.TabIndex = 0
        Me.grpCopyFrom.TabStop = False
        Me.grpCopyFrom.Text = "Copy Source"
        '
        'grpPlanCode
        '
        Me.grpPlanCode.Controls.Add(Me.rbPlanCodeAll)
        Me.grpPlanCode.Controls.Add(Me.rbPlanCodeSel)
        Me.grpPlanCode.Location = New System.Drawing.Point(16, 128)
        Me.grpPlanCode.Name = "grpPlanCode"
        Me.grpPlanCode.Size = New System.Drawing.Size(424, 64)
        Me.grpPlanCode.TabIndex = 5
        Me.grpPlanCode.TabStop = False
        Me.grpPlanCode.Text = "Discount Codes"
        '
        'rbPlanCodeAll
        '
        Me.rbPlanCodeAll.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbPlanCodeAll.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPlanCodeAll.Location = New System.Drawing.Point(152, 24)
        Me.rbPlanCodeAll.Name = "rbPlanCodeAll"
        Me.rbPlanCodeAll.Size = New System.Drawing.Size(248, 24)
        Me.rbPlanCodeAll.TabIndex = 7
        Me.rbPlanCodeAll.TabStop = True
        Me.rbPlanCodeAll.Text = "All Discount Codes"
        Me.rbPlanCodeAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbPlanCodeAll.UseVisualStyleBackColor = True
        '
        'rbPlanCodeSel
        '
        Me.rbPlanCodeSel.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbPlanCodeSel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPlanCodeSel.Location = New System.Drawing.Point(8, 24)
        Me.rbPlanCodeSel.Name = "rbPlanCodeSel"
        Me.rbPlanCodeSel.Size = New System.Drawing.Size(136, 24)
        Me.rbPlanCodeSel.TabIndex = 6
        Me.rbPlanCodeSel.TabStop = True
        Me.rbPlanCodeSel.Text = "Selected"
        Me.rbPlanCodeSel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbPlanCodeSel.UseVisualStyleBackColor = True
        '
        'lblCopySource
        '
        Me.lblCopySource.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopySource.Location = New System.Drawing.Point(24, 24)
        Me.lblCopySource.Name = "lblCopySource"
        Me.lblCopySource.Size = New System.Drawing.Size(408, 24)
        Me.lblCopySource.TabIndex = 1
        Me.lblCopySource.Text = "01/01/01 - Peak Day"
        Me.lblCopySource.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpRoomTypes
        '
        Me.grpRoomTypes.Controls.Add(Me.rbRmTypeAll)
        Me.grpRoomTypes.Controls.Add(Me.rbRmTypeSel)
        Me.grpRoomTypes.Location = New System.Drawing.Point(16, 56)
        Me.grpRoomTypes.Name = "grpRoomTypes"
        Me.grpRoomTypes.Size = New System.Drawing.Size(424, 64)
        Me.grpRoomTypes.TabIndex = 2
        Me.grpRoomTypes.TabStop = False
        Me.grpRoomTypes.Text = "Room Types"
        '
        'rbRmTypeAll
        '
        Me.rbRmTypeAll.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbRmTypeAll.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbRmTypeAll.Location = New System.Drawing.Point(152, 24)
        Me.rbRmTypeAll.Name = "rbRmTypeAll"
        Me.rbRmTypeAll.Size = New System.Drawing.Size(248, 24)
        Me.rbRmTypeAll.TabIndex = 4
        Me.rbRmTypeAll.TabStop = True
        Me.rbRmTypeAll.Text = "All Room Types"
        Me.rbRmTypeAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbRmTypeAll.UseVisualStyleBackColor = True
        '
        'rbRmTypeSel
        '
        Me.rbRmTypeSel.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbRmTypeSel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbRmTypeSel.Location = New System.Drawing.Point(8, 24)
        Me.rbRmTypeSel.Name = "rbRmTypeSel"
        Me.rbRmTypeSel.Size = New System.Drawing.Size(136, 24)
        Me.rbRmTypeSel.TabIndex = 3
        Me.rbRmTypeSel.TabStop = True
        Me.rbRmTypeSel.Text = "Selected"
        Me.rbRmTypeSel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbRmTypeSel.UseVisualStyleBackColor = True
        '
        'grpCopyTo
        '
        Me.grpCopyTo.Controls.Add(Me.chkOverwrite)
        Me.grpCopyTo.Controls.Add(Me.txtPeakDateDesc)
        Me.grpCopyTo.Controls.Add(Me.grpWeekDays)
        Me.grpCopyTo.Controls.Add(Me.pbEnd)
        Me.grpCopyTo.Controls.Add(Me.lblPeakDateDesc)
        Me.grpCopyTo.Controls.Add(Me.txtDtTo)
        Me.grpCopyTo.Controls.Add(Me.lblDateEnd)
        Me.grpCopyTo.Controls.Add(Me.pbStart)
        Me.grpCopyTo.Controls.Add(Me.txtDtFrom)
        Me.grpCopyTo.Controls.Add(Me.lblDateStart)
        Me.grpCopyTo.Controls.Add(Me.Cal1)
        Me.grpCopyTo.Location = New System.Drawing.Point(8, 216)
        Me.grpCopyTo.Name = "grpCopyTo"
        Me.grpCopyTo.Size = New System.Drawing.Size(456, 264)
        Me.grpCopyTo.TabIndex = 10
        Me.grpCopyTo.TabStop = False
        Me.grpCopyTo.Text = "Copy Destination"
        '
        'chkOverwrite
        '
        Me.chkOverwrite.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOverwrite.Checked = True
        Me.chkOverwrite.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOverwrite.Location = New System.Drawing.Point(16, 200)
        Me.chkOverwrite.Name = "chkOverwrite"
        Me.chkOverwrite.Size = New System.Drawing.Size(248, 18)
        Me.chkOverwrite.TabIndex = 17
        Me.chkOverwrite.Text = "Overwrite Existing Rates"
        Me.chkOverwrite.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPeakDateDesc
        '
        Me.txtPeakDateDesc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPeakDateDesc.Location = New System.Drawing.Point(16, 152)
        Me.txtPeakDateDesc.Name = "txtPeakDateDesc"
        Me.txtPeakDateDesc.Size = New System.Drawing.Size(248, 22)
        Me.txtPeakDateDesc.TabIndex = 16
        '
        'grpWeekDays
        '
        Me.grpWeekDays.Controls.Add(Me.ChkSaturday)
        Me.grpWeekDays.Controls.Add(Me.ChkFriday)
        Me.grpWeekDays.Controls.Add(Me.ChkThursday)
        Me.grpWeekDays.Controls.Add(Me.ChkWednesday)
        Me.grpWeekDays.Controls.Add(Me.ChkTuesday)
        Me.grpWeekDays.Controls.Add(Me.chkMonday)
        Me.grpWeekDays.Controls.Add(Me.ChkSunday)
        Me.grpWeekDays.Location = New System.Drawing.Point(288, 24)
        Me.grpWeekDays.Name = "grpWeekDays"
        Me.grpWeekDays.Size = New System.Drawing.Size(160, 216)
        Me.grpWeekDays.TabIndex = 20
        Me.grpWeekDays.TabStop = False
        Me.grpWeekDays.Text = "Days of Week"
        '
        'ChkSaturday
        '
        Me.ChkSaturday.Checked = True
        Me.ChkSaturday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkSaturday.Location = New System.Drawing.Point(16, 180)
        Me.ChkSaturday.Name = "ChkSaturday"
        Me.ChkSaturday.Size = New System.Drawing.Size(112, 18)
        Me.ChkSaturday.TabIndex = 27
        Me.ChkSaturday.Text = "Saturday"
        '
        'ChkFriday
        '
        Me.ChkFriday.Checked = True
        Me.ChkFriday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkFriday.Location = New System.Drawing.Point(16, 154)
        Me.ChkFriday.Name = "ChkFriday"
        Me.ChkFriday.Size = New System.Drawing.Size(112, 18)
        Me.ChkFriday.TabIndex = 26
        Me.ChkFriday.Text = "Friday"
        '
        'ChkThursday
        '
        Me.ChkThursday.Checked = True
        Me.ChkThursday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkThursday.Location = New System.Drawing.Point(16, 128)
        Me.ChkThursday.Name = "ChkThursday"
        Me.ChkThursday.Size = New System.Drawing.Size(112, 18)
        Me.ChkThursday.TabIndex = 25
        Me.ChkThursday.Text = "Thursday"
        '
        'ChkWednesday
        '
        Me.ChkWednesday.Checked = True
        Me.ChkWednesday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkWednesday.Location = New System.Drawing.Point(16, 102)
        Me.ChkWednesday.Name = "ChkWednesday"
        Me.ChkWednesday.Size = New System.Drawing.Size(112, 18)
        Me.ChkWednesday.TabIndex = 24
        Me.ChkWednesday.Text = "Wednesday"
        '
        'ChkTuesday
        '
        Me.ChkTuesday.Checked = True
        Me.ChkTuesday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkTuesday.Location = New System.Drawing.Point(16, 76)
        Me.ChkTuesday.Name = "ChkTuesday"
        Me.ChkTuesday.Size = New System.Drawing.Size(112, 18)
        Me.ChkTuesday.TabIndex = 23
        Me.ChkTuesday.Text = "Tuesday"
        '
        'chkMonday
        '
        Me.chkMonday.Checked = True
        Me.chkMonday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMonday.Location = New System.Drawing.Point(16, 50)
        Me.chkMonday.Name = "chkMonday"
        Me.chkMonday.Size = New System.Drawing.Size(112, 18)
        Me.chkMonday.TabIndex = 22
        Me.chkMonday.Text = "Monday"
        '
        'ChkSunday
        '
        Me.ChkSunday.Checked = True
        Me.ChkSunday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkSunday.Location = New System.Drawing.Point(16, 24)
        Me.ChkSunday.Name = "ChkSunday"
        Me.ChkSunday.Size = New System.Drawing.Size(112, 18)
        Me.ChkSunday.TabIndex = 21
        Me.ChkSunday.Text = "Sunday"
        '
        'pbEnd
        '
        Me.pbEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbEnd.Location = New System.Drawing.Point(240, 72)
        Me.pbEnd.Name = "pbEnd"
        Me.pbEnd.Size = New System.Drawing.Size(25, 24)
        Me.pbEnd.TabIndex = 160
        Me.pbEnd.TabStop = False
        '
        'lblPeakDateDesc
        '
        Me.lblPeakDateDesc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeakDateDesc.Location = New System.Drawing.Point(16, 128)
        Me.lblPeakDateDesc.Name = "lblPeakDateDesc"
        Me.lblPeakDateDesc.Size = New System.Drawing.Size(248, 24)
        Me.lblPeakDateDesc.TabIndex = 15
        Me.lblPeakDateDesc.Text = "Peak Date Description"
        Me.lblPeakDateDesc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDtTo
        '
        Me.txtDtTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtTo.Location = New System.Drawing.Point(144, 72)
        Me.txtDtTo.Name = "txtDtTo"
        Me.txtDtTo.Size = New System.Drawing.Size(96, 22)
        Me.txtDtTo.TabIndex = 14
        '
        'lblDateEnd
        '
        Me.lblDateEnd.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateEnd.Location = New System.Drawing.Point(8, 72)
        Me.lblDateEnd.Name = "lblDateEnd"
        Me.lblDateEnd.Size = New System.Drawing.Size(136, 24)
        Me.lblDateEnd.TabIndex = 13
        Me.lblDateEnd.Text = "End Date"
        Me.lblDateEnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbStart
        '
        Me.pbStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbStart.Location = New System.Drawing.Point(240, 32)
        Me.pbStart.Name = "pbStart"
        Me.pbStart.Size = New System.Drawing.Size(25, 24)
        Me.pbStart.TabIndex = 157
        Me.pbStart.TabStop = False
        '
        'txtDtFrom
        '
        Me.txtDtFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtFrom.Location = New System.Drawing.Point(144, 32)
        Me.txtDtFrom.Name = "txtDtFrom"
        Me.txtDtFrom.Size = New System.Drawing.Size(96, 22)
        Me.txtDtFrom.TabIndex = 12
        '
        'lblDateStart
        '
        Me.lblDateStart.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateStart.Location = New System.Drawing.Point(8, 32)
        Me.lblDateStart.Name = "lblDateStart"
        Me.lblDateStart.Size = New System.Drawing.Size(136, 24)
        Me.lblDateStart.TabIndex = 11
        Me.lblDateStart.Text = "Start Date"
        Me.lblDateStart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(144, 96)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 165
        Me.Cal1.Visible = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(252, 488)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 129
        Me.pbCancel.TabStop = False
        '
        'pbOK
        '
        Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
        Me.pbOK.Location = New System.Drawing.Point(132, 488)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(90, 48)
        Me.pbOK.TabIndex = 128
        Me.pbOK.TabStop = False
        '
        'frmSetPeakCopy
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(475, 543)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpCopyFrom)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.pbOK)
        Me.Controls.Add(Me.grpCopyTo)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetPeakCopy"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Copy Peak Date"
        Me.grpCopyFrom.ResumeLayout(False)
        Me.grpPlanCode.ResumeLayout(False)
        Me.grpRoomTypes.ResumeLayout(False)
        Me.grpCopyTo.ResumeLayout(False)
        Me.grpCopyTo.PerformLayout()
        Me.grpWeekDays.ResumeLayout(False)
        CType(Me.pbEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpCopyFrom As System.Windows.Forms.GroupBox
    Friend WithEvents lblCopySource As System.Windows.Forms.Label
    Friend WithEvents grpCopyTo As System.Windows.Forms.GroupBox
    Friend WithEvents txtPeakDateDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblPeakDateDesc As System.Windows.Forms.Label
    Friend WithEvents grpWeekDays As System.Windows.Forms.GroupBox
    Friend WithEvents ChkSaturday As System.Windows.Forms.CheckBox
    Friend WithEvents ChkFriday As System.Windows.Forms.CheckBox
    Friend WithEvents ChkThursday As System.Windows.Forms.CheckBox
    Friend WithEvents ChkWednesday As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTuesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkMonday As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSunday As System.Windows.Forms.CheckBox
    Friend WithEvents grpPlanCode As System.Windows.Forms.GroupBox
    Friend WithEvents rbPlanCodeAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbPlanCodeSel As System.Windows.Forms.RadioButton
    Friend WithEvents grpRoomTypes As System.Windows.Forms.GroupBox
    Friend WithEvents rbRmTypeAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbRmTypeSel As System.Windows.Forms.RadioButton
    Friend WithEvents pbEnd As System.Windows.Forms.PictureBox
    Friend WithEvents txtDtTo As System.Windows.Forms.TextBox
    Friend WithEvents lblDateEnd As System.Windows.Forms.Label
    Friend WithEvents pbStart As System.Windows.Forms.PictureBox
    Friend WithEvents txtDtFrom As System.Windows.Forms.TextBox
    Friend WithEvents lblDateStart As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents chkOverwrite As CheckBox
End Class
