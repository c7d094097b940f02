Partial Class frmSetInt
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lvDevices As System.Windows.Forms.ListView
    Friend WithEvents btnShowDevSRV As System.Windows.Forms.Button
    Friend WithEvents btnShowDevSRVlog As System.Windows.Forms.Button
    Friend WithEvents chkAutoRestart As System.Windows.Forms.CheckBox
    Friend WithEvents btnPopulateMLOS As System.Windows.Forms.Button
    Friend WithEvents btnRotateKey As System.Windows.Forms.Button
    Friend WithEvents dcbCurrencyFactor As BelroVan.Controls.DataColumnBox
    Friend WithEvents lblOnelInterfaceUnitEquals As System.Windows.Forms.Label
    Friend WithEvents lblLCUs As System.Windows.Forms.Label
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents grpCurrencyConversion As System.Windows.Forms.GroupBox
    Friend WithEvents chkWorldHotels As System.Windows.Forms.CheckBox
    Friend WithEvents btnUpdateRateTiers As System.Windows.Forms.Button
    Friend WithEvents prgBar As System.Windows.Forms.ProgressBar

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetInt))
        Me.lvDevices = New System.Windows.Forms.ListView()
        Me.btnShowDevSRV = New System.Windows.Forms.Button()
        Me.btnShowDevSRVlog = New System.Windows.Forms.Button()
        Me.chkAutoRestart = New System.Windows.Forms.CheckBox()
        Me.btnPopulateMLOS = New System.Windows.Forms.Button()
        Me.btnRotateKey = New System.Windows.Forms.Button()
        Me.dcbCurrencyFactor = New BelroVan.Controls.DataColumnBox()
        Me.lblOnelInterfaceUnitEquals = New System.Windows.Forms.Label()
        Me.lblLCUs = New System.Windows.Forms.Label()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.grpCurrencyConversion = New System.Windows.Forms.GroupBox()
        Me.chkWorldHotels = New System.Windows.Forms.CheckBox()
        Me.btnUpdateRateTiers = New System.Windows.Forms.Button()
        Me.prgBar = New System.Windows.Forms.ProgressBar()
        Me.grpCurrencyConversion.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvDevices
        '
        Me.lvDevices.FullRowSelect = True
        Me.lvDevices.HideSelection = False
        Me.lvDevices.Location = New System.Drawing.Point(12, 16)
        Me.lvDevices.Name = "lvDevices"
        Me.lvDevices.Size = New System.Drawing.Size(895, 332)
        Me.lvDevices.TabIndex = 0
        Me.lvDevices.UseCompatibleStateImageBehavior = False
        Me.lvDevices.View = System.Windows.Forms.View.Details
        '
        'btnShowDevSRV
        '
        Me.btnShowDevSRV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowDevSRV.ForeColor = System.Drawing.Color.Transparent
        Me.btnShowDevSRV.Image = CType(resources.GetObject("btnShowDevSRV.Image"), System.Drawing.Image)
        Me.btnShowDevSRV.Location = New System.Drawing.Point(12, 364)
        Me.btnShowDevSRV.Name = "btnShowDevSRV"
        Me.btnShowDevSRV.Size = New System.Drawing.Size(156, 36)
        Me.btnShowDevSRV.TabIndex = 1
        '
        'btnShowDevSRVlog
        '
        Me.btnShowDevSRVlog.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowDevSRVlog.ForeColor = System.Drawing.Color.Transparent
        Me.btnShowDevSRVlog.Image = CType(resources.GetObject("btnShowDevSRVlog.Image"), System.Drawing.Image)
        Me.btnShowDevSRVlog.Location = New System.Drawing.Point(176, 364)
        Me.btnShowDevSRVlog.Name = "btnShowDevSRVlog"
        Me.btnShowDevSRVlog.Size = New System.Drawing.Size(156, 36)
        Me.btnShowDevSRVlog.TabIndex = 2
        '
        'chkAutoRestart
        '
        Me.chkAutoRestart.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoRestart.Enabled = False
        Me.chkAutoRestart.Location = New System.Drawing.Point(565, 364)
        Me.chkAutoRestart.Name = "chkAutoRestart"
        Me.chkAutoRestart.Size = New System.Drawing.Size(328, 27)
        Me.chkAutoRestart.TabIndex = 9
        Me.chkAutoRestart.Text = "Auto Restart Device Server after Night Audit"
        '
        'btnPopulateMLOS
        '
        Me.btnPopulateMLOS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPopulateMLOS.ForeColor = System.Drawing.Color.Transparent
        Me.btnPopulateMLOS.Image = CType(resources.GetObject("btnPopulateMLOS.Image"), System.Drawing.Image)
        Me.btnPopulateMLOS.Location = New System.Drawing.Point(348, 364)
        Me.btnPopulateMLOS.Name = "btnPopulateMLOS"
        Me.btnPopulateMLOS.Size = New System.Drawing.Size(148, 36)
        Me.btnPopulateMLOS.TabIndex = 3
        '
        'btnRotateKey
        '
        Me.btnRotateKey.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRotateKey.Location = New System.Drawing.Point(677, 428)
        Me.btnRotateKey.Name = "btnRotateKey"
        Me.btnRotateKey.Size = New System.Drawing.Size(216, 24)
        Me.btnRotateKey.TabIndex = 11
        Me.btnRotateKey.Text = "Rotate Encryption Key"
        Me.btnRotateKey.Visible = False
        '
        'dcbCurrencyFactor
        '
        Me.dcbCurrencyFactor.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.No
        Me.dcbCurrencyFactor.DataType = BelroVan.Controls.DataColumnBox.DataTypes.Money
        Me.dcbCurrencyFactor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dcbCurrencyFactor.Format = BelroVan.Controls.DataColumnBox.FormatTypes.Empty
        Me.dcbCurrencyFactor.Location = New System.Drawing.Point(78, 37)
        Me.dcbCurrencyFactor.MaxLength = 10
        Me.dcbCurrencyFactor.Name = "dcbCurrencyFactor"
        Me.dcbCurrencyFactor.Size = New System.Drawing.Size(79, 21)
        Me.dcbCurrencyFactor.TabIndex = 6
        Me.dcbCurrencyFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.dcbCurrencyFactor.Value = ""
        '
        'lblOnelInterfaceUnitEquals
        '
        Me.lblOnelInterfaceUnitEquals.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnelInterfaceUnitEquals.Location = New System.Drawing.Point(6, 39)
        Me.lblOnelInterfaceUnitEquals.Name = "lblOnelInterfaceUnitEquals"
        Me.lblOnelInterfaceUnitEquals.Size = New System.Drawing.Size(66, 19)
        Me.lblOnelInterfaceUnitEquals.TabIndex = 5
        Me.lblOnelInterfaceUnitEquals.Text = "1 USD = "
        Me.lblOnelInterfaceUnitEquals.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLCUs
        '
        Me.lblLCUs.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLCUs.Location = New System.Drawing.Point(163, 39)
        Me.lblLCUs.Name = "lblLCUs"
        Me.lblLCUs.Size = New System.Drawing.Size(142, 19)
        Me.lblLCUs.TabIndex = 7
        Me.lblLCUs.Text = "LCUs"
        Me.lblLCUs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInstructions
        '
        Me.lblInstructions.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstructions.Location = New System.Drawing.Point(6, 61)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(472, 21)
        Me.lblInstructions.TabIndex = 8
        Me.lblInstructions.Text = "(Enable Interface Currency Conversion on TwoWay interface Setup Screen)"
        Me.lblInstructions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpCurrencyConversion
        '
        Me.grpCurrencyConversion.Controls.Add(Me.lblInstructions)
        Me.grpCurrencyConversion.Controls.Add(Me.dcbCurrencyFactor)
        Me.grpCurrencyConversion.Controls.Add(Me.lblLCUs)
        Me.grpCurrencyConversion.Controls.Add(Me.lblOnelInterfaceUnitEquals)
        Me.grpCurrencyConversion.Location = New System.Drawing.Point(12, 418)
        Me.grpCurrencyConversion.Name = "grpCurrencyConversion"
        Me.grpCurrencyConversion.Size = New System.Drawing.Size(484, 106)
        Me.grpCurrencyConversion.TabIndex = 4
        Me.grpCurrencyConversion.TabStop = False
        Me.grpCurrencyConversion.Text = "Two Way Currency Conversion"
        '
        'chkWorldHotels
        '
        Me.chkWorldHotels.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkWorldHotels.Location = New System.Drawing.Point(565, 397)
        Me.chkWorldHotels.Name = "chkWorldHotels"
        Me.chkWorldHotels.Size = New System.Drawing.Size(328, 25)
        Me.chkWorldHotels.TabIndex = 10
        Me.chkWorldHotels.Text = "Activate World Hotels Exports"
        '
        'btnUpdateRateTiers
        '
        Me.btnUpdateRateTiers.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdateRateTiers.Location = New System.Drawing.Point(677, 458)
        Me.btnUpdateRateTiers.Name = "btnUpdateRateTiers"
        Me.btnUpdateRateTiers.Size = New System.Drawing.Size(216, 24)
        Me.btnUpdateRateTiers.TabIndex = 12
        Me.btnUpdateRateTiers.Text = "Update Rate Tiers"
        Me.btnUpdateRateTiers.Visible = False
        '
        'prgBar
        '
        Me.prgBar.Location = New System.Drawing.Point(557, 488)
        Me.prgBar.Name = "prgBar"
        Me.prgBar.Size = New System.Drawing.Size(336, 29)
        Me.prgBar.TabIndex = 14
        Me.prgBar.Visible = False
        '
        'frmSetInt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.Controls.Add(Me.prgBar)
        Me.Controls.Add(Me.btnUpdateRateTiers)
        Me.Controls.Add(Me.chkWorldHotels)
        Me.Controls.Add(Me.grpCurrencyConversion)
        Me.Controls.Add(Me.btnRotateKey)
        Me.Controls.Add(Me.btnPopulateMLOS)
        Me.Controls.Add(Me.chkAutoRestart)
        Me.Controls.Add(Me.btnShowDevSRVlog)
        Me.Controls.Add(Me.btnShowDevSRV)
        Me.Controls.Add(Me.lvDevices)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetInt"
        Me.ShowInTaskbar = False
        Me.Text = "frmSetInt"
        Me.grpCurrencyConversion.ResumeLayout(False)
        Me.grpCurrencyConversion.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
