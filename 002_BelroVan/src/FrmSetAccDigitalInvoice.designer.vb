Partial Class FrmSetAccDigitalInvoice
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSetAccDigitalInvoice))
        Me.grdCustomFields = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.txtElementValue = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblElementValue = New System.Windows.Forms.Label()
        Me.lblElement = New System.Windows.Forms.Label()
        Me.comboValueType = New System.Windows.Forms.ComboBox()
        Me.lblSection = New System.Windows.Forms.Label()
        Me.txtElement = New System.Windows.Forms.TextBox()
        Me.txtMaxChars = New System.Windows.Forms.TextBox()
        Me.lblMaxChars = New System.Windows.Forms.Label()
        Me.chkIsNumeric = New System.Windows.Forms.CheckBox()
        Me.lblIsNumeric = New System.Windows.Forms.Label()
        Me.txtSequenceOrder = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.grdCustomFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdCustomFields
        '
        Me.grdCustomFields.AllowColMove = False
        Me.grdCustomFields.AllowDelete = True
        Me.grdCustomFields.AllowFilter = False
        Me.grdCustomFields.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdCustomFields.AllowSort = False
        Me.grdCustomFields.BackColor = System.Drawing.Color.White
        Me.grdCustomFields.CaptionHeight = 17
        Me.grdCustomFields.EditDropDown = False
        Me.grdCustomFields.ExtendRightColumn = True
        Me.grdCustomFields.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCustomFields.Images.Add(CType(resources.GetObject("grdCustomFields.Images"), System.Drawing.Image))
        Me.grdCustomFields.Location = New System.Drawing.Point(12, 51)
        Me.grdCustomFields.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdCustomFields.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdCustomFields.Name = "grdCustomFields"
        Me.grdCustomFields.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdCustomFields.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdCustomFields.PreviewInfo.ZoomFactor = 75.0R
        Me.grdCustomFields.PrintInfo.PageSettings = CType(resources.GetObject("grdCustomFields.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdCustomFields.PropBag = resources.GetString("grdCustomFields.PropBag")
        Me.grdCustomFields.RowHeight = 15
        Me.grdCustomFields.Size = New System.Drawing.Size(734, 185)
        Me.grdCustomFields.TabAcrossSplits = True
        Me.grdCustomFields.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdCustomFields.TabIndex = 58
        Me.grdCustomFields.TabStop = False
        Me.grdCustomFields.Text = "C1TrueDBGrid1"
        Me.grdCustomFields.WrapCellPointer = True
        '
        'txtElementValue
        '
        Me.txtElementValue.Location = New System.Drawing.Point(290, 26)
        Me.txtElementValue.Name = "txtElementValue"
        Me.txtElementValue.Size = New System.Drawing.Size(140, 20)
        Me.txtElementValue.TabIndex = 60
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(590, 24)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 63
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(671, 24)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 64
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblElementValue
        '
        Me.lblElementValue.AutoSize = True
        Me.lblElementValue.Location = New System.Drawing.Point(287, 10)
        Me.lblElementValue.Name = "lblElementValue"
        Me.lblElementValue.Size = New System.Drawing.Size(75, 13)
        Me.lblElementValue.TabIndex = 65
        Me.lblElementValue.Text = "Element Value"
        '
        'lblElement
        '
        Me.lblElement.AutoSize = True
        Me.lblElement.Location = New System.Drawing.Point(141, 11)
        Me.lblElement.Name = "lblElement"
        Me.lblElement.Size = New System.Drawing.Size(45, 13)
        Me.lblElement.TabIndex = 67
        Me.lblElement.Text = "Element"
        '
        'comboValueType
        '
        Me.comboValueType.BackColor = System.Drawing.SystemColors.Control
        Me.comboValueType.FormattingEnabled = True
        Me.comboValueType.Location = New System.Drawing.Point(12, 26)
        Me.comboValueType.Name = "comboValueType"
        Me.comboValueType.Size = New System.Drawing.Size(125, 21)
        Me.comboValueType.TabIndex = 69
        '
        'lblSection
        '
        Me.lblSection.AutoSize = True
        Me.lblSection.Location = New System.Drawing.Point(9, 9)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.Size = New System.Drawing.Size(43, 13)
        Me.lblSection.TabIndex = 70
        Me.lblSection.Text = "Section"
        '
        'txtElement
        '
        Me.txtElement.Enabled = False
        Me.txtElement.Location = New System.Drawing.Point(144, 26)
        Me.txtElement.Name = "txtElement"
        Me.txtElement.ReadOnly = True
        Me.txtElement.Size = New System.Drawing.Size(140, 20)
        Me.txtElement.TabIndex = 71
        '
        'txtMaxChars
        '
        Me.txtMaxChars.Enabled = False
        Me.txtMaxChars.Location = New System.Drawing.Point(481, 26)
        Me.txtMaxChars.Name = "txtMaxChars"
        Me.txtMaxChars.ReadOnly = True
        Me.txtMaxChars.Size = New System.Drawing.Size(54, 20)
        Me.txtMaxChars.TabIndex = 72
        Me.txtMaxChars.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMaxChars
        '
        Me.lblMaxChars.AutoSize = True
        Me.lblMaxChars.Location = New System.Drawing.Point(478, 9)
        Me.lblMaxChars.Name = "lblMaxChars"
        Me.lblMaxChars.Size = New System.Drawing.Size(57, 13)
        Me.lblMaxChars.TabIndex = 73
        Me.lblMaxChars.Text = "Max Chars"
        '
        'chkIsNumeric
        '
        Me.chkIsNumeric.AutoSize = True
        Me.chkIsNumeric.Enabled = False
        Me.chkIsNumeric.Location = New System.Drawing.Point(554, 29)
        Me.chkIsNumeric.Name = "chkIsNumeric"
        Me.chkIsNumeric.Size = New System.Drawing.Size(15, 14)
        Me.chkIsNumeric.TabIndex = 74
        Me.chkIsNumeric.UseVisualStyleBackColor = True
        '
        'lblIsNumeric
        '
        Me.lblIsNumeric.AutoSize = True
        Me.lblIsNumeric.Location = New System.Drawing.Point(535, 9)
        Me.lblIsNumeric.Name = "lblIsNumeric"
        Me.lblIsNumeric.Size = New System.Drawing.Size(57, 13)
        Me.lblIsNumeric.TabIndex = 75
        Me.lblIsNumeric.Text = "Is Numeric"
        '
        'txtSequenceOrder
        '
        Me.txtSequenceOrder.Location = New System.Drawing.Point(436, 26)
        Me.txtSequenceOrder.MaxLength = 3
        Me.txtSequenceOrder.Name = "txtSequenceOrder"
        Me.txtSequenceOrder.Size = New System.Drawing.Size(39, 20)
        Me.txtSequenceOrder.TabIndex = 76
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(439, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 77
        Me.Label1.Text = "Order"
        '
        'FrmSetAccDigitalInvoice
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(758, 248)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSequenceOrder)
        Me.Controls.Add(Me.lblIsNumeric)
        Me.Controls.Add(Me.chkIsNumeric)
        Me.Controls.Add(Me.lblMaxChars)
        Me.Controls.Add(Me.txtMaxChars)
        Me.Controls.Add(Me.txtElement)
        Me.Controls.Add(Me.lblSection)
        Me.Controls.Add(Me.comboValueType)
        Me.Controls.Add(Me.lblElement)
        Me.Controls.Add(Me.lblElementValue)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtElementValue)
        Me.Controls.Add(Me.grdCustomFields)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSetAccDigitalInvoice"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Customize Fields For Digital Invoice"
        CType(Me.grdCustomFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents grdCustomFields As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents txtElementValue As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblElementValue As System.Windows.Forms.Label
    Friend WithEvents lblElement As System.Windows.Forms.Label
    Friend WithEvents comboValueType As System.Windows.Forms.ComboBox
    Friend WithEvents lblSection As Label
    Friend WithEvents txtElement As TextBox
    Friend WithEvents txtMaxChars As TextBox
    Friend WithEvents lblMaxChars As Label
    Friend WithEvents chkIsNumeric As CheckBox
    Friend WithEvents lblIsNumeric As Label
    Friend WithEvents txtSequenceOrder As TextBox
    Friend WithEvents Label1 As Label
End Class
