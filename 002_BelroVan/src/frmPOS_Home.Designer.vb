<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOS_Home
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOS_Home))
        Me.grdTickets = New System.Windows.Forms.DataGridView()
        Me.grpOpenTickets = New System.Windows.Forms.GroupBox()
        Me.cboTicketsFilter = New System.Windows.Forms.ComboBox()
        Me.txtTicketBalance = New System.Windows.Forms.TextBox()
        Me.lblTicketBalance = New System.Windows.Forms.Label()
        Me.btnTicketSearch = New System.Windows.Forms.Button()
        Me.txtTicketNumber = New System.Windows.Forms.TextBox()
        Me.lblTicketNumber = New System.Windows.Forms.Label()
        Me.btnAuthTicket = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnCloseTicket = New System.Windows.Forms.Button()
        Me.btnNewTicket = New System.Windows.Forms.Button()
        Me.btnOpenTickets = New System.Windows.Forms.Button()
        Me.btnMonitor = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtInstructions = New System.Windows.Forms.TextBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.btnTransfer = New System.Windows.Forms.Button()
        Me.btnVoid = New System.Windows.Forms.Button()
        Me.btnSendToMonitor = New System.Windows.Forms.Button()
        Me.txtBarCode = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboAcctCodes = New System.Windows.Forms.ComboBox()
        Me.grdItems = New System.Windows.Forms.DataGridView()
        Me.btnSetup = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnReports = New System.Windows.Forms.Button()
        Me.grpTicketItems = New System.Windows.Forms.GroupBox()
        Me.btnDetail = New System.Windows.Forms.Button()
        Me.grpRevenueCenters = New System.Windows.Forms.GroupBox()
        Me.btnInfo = New System.Windows.Forms.Button()
        CType(Me.grdTickets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOpenTickets.SuspendLayout()
        CType(Me.grdItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTicketItems.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdTickets
        '
        Me.grdTickets.AllowUserToAddRows = False
        Me.grdTickets.AllowUserToDeleteRows = False
        Me.grdTickets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTickets.Location = New System.Drawing.Point(254, 20)
        Me.grdTickets.Name = "grdTickets"
        Me.grdTickets.Size = New System.Drawing.Size(737, 204)
        Me.grdTickets.TabIndex = 120
        '
        'grpOpenTickets
        '
        Me.grpOpenTickets.Controls.Add(Me.cboTicketsFilter)
        Me.grpOpenTickets.Controls.Add(Me.txtTicketBalance)
        Me.grpOpenTickets.Controls.Add(Me.lblTicketBalance)
        Me.grpOpenTickets.Controls.Add(Me.btnTicketSearch)
        Me.grpOpenTickets.Controls.Add(Me.txtTicketNumber)
        Me.grpOpenTickets.Controls.Add(Me.lblTicketNumber)
        Me.grpOpenTickets.Controls.Add(Me.btnAuthTicket)
        Me.grpOpenTickets.Controls.Add(Me.btnPrint)
        Me.grpOpenTickets.Controls.Add(Me.btnCloseTicket)
        Me.grpOpenTickets.Controls.Add(Me.btnNewTicket)
        Me.grpOpenTickets.Controls.Add(Me.grdTickets)
        Me.grpOpenTickets.Controls.Add(Me.btnOpenTickets)
        Me.grpOpenTickets.Location = New System.Drawing.Point(12, 80)
        Me.grpOpenTickets.Name = "grpOpenTickets"
        Me.grpOpenTickets.Size = New System.Drawing.Size(998, 258)
        Me.grpOpenTickets.TabIndex = 100
        Me.grpOpenTickets.TabStop = False
        Me.grpOpenTickets.Text = "Open Tickets"
        '
        'cboTicketsFilter
        '
        Me.cboTicketsFilter.FormattingEnabled = True
        Me.cboTicketsFilter.Items.AddRange(New Object() {"My Tickets", "ALL Tickets"})
        Me.cboTicketsFilter.Location = New System.Drawing.Point(676, 229)
        Me.cboTicketsFilter.Name = "cboTicketsFilter"
        Me.cboTicketsFilter.Size = New System.Drawing.Size(125, 24)
        Me.cboTicketsFilter.TabIndex = 110
        '
        'txtTicketBalance
        '
        Me.txtTicketBalance.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTicketBalance.Location = New System.Drawing.Point(362, 230)
        Me.txtTicketBalance.MaxLength = 20
        Me.txtTicketBalance.Name = "txtTicketBalance"
        Me.txtTicketBalance.Size = New System.Drawing.Size(110, 23)
        Me.txtTicketBalance.TabIndex = 109
        '
        'lblTicketBalance
        '
        Me.lblTicketBalance.AutoSize = True
        Me.lblTicketBalance.Location = New System.Drawing.Point(251, 233)
        Me.lblTicketBalance.Name = "lblTicketBalance"
        Me.lblTicketBalance.Size = New System.Drawing.Size(105, 16)
        Me.lblTicketBalance.TabIndex = 108
        Me.lblTicketBalance.Text = "Ticket Balance"
        Me.lblTicketBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnTicketSearch
        '
        Me.btnTicketSearch.BackColor = System.Drawing.Color.Transparent
        Me.btnTicketSearch.BackgroundImage = My.Resources.Resources.btn_form_bg_70x36
        Me.btnTicketSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnTicketSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTicketSearch.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTicketSearch.ForeColor = System.Drawing.Color.White
        Me.btnTicketSearch.Location = New System.Drawing.Point(151, 22)
        Me.btnTicketSearch.Name = "btnTicketSearch"
        Me.btnTicketSearch.Size = New System.Drawing.Size(70, 36)
        Me.btnTicketSearch.TabIndex = 103
        Me.btnTicketSearch.Text = "Search"
        Me.btnTicketSearch.UseVisualStyleBackColor = False
        '
        'txtTicketNumber
        '
        Me.txtTicketNumber.Location = New System.Drawing.Point(35, 35)
        Me.txtTicketNumber.MaxLength = 20
        Me.txtTicketNumber.Name = "txtTicketNumber"
        Me.txtTicketNumber.Size = New System.Drawing.Size(110, 23)
        Me.txtTicketNumber.TabIndex = 102
        '
        'lblTicketNumber
        '
        Me.lblTicketNumber.AutoSize = True
        Me.lblTicketNumber.Location = New System.Drawing.Point(59, 20)
        Me.lblTicketNumber.Name = "lblTicketNumber"
        Me.lblTicketNumber.Size = New System.Drawing.Size(64, 16)
        Me.lblTicketNumber.TabIndex = 101
        Me.lblTicketNumber.Text = "Ticket #"
        '
        'btnAuthTicket
        '
        Me.btnAuthTicket.BackColor = System.Drawing.Color.Transparent
        Me.btnAuthTicket.BackgroundImage = CType(resources.GetObject("btnAuthTicket.BackgroundImage"), System.Drawing.Image)
        Me.btnAuthTicket.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnAuthTicket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAuthTicket.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAuthTicket.ForeColor = System.Drawing.Color.White
        Me.btnAuthTicket.Location = New System.Drawing.Point(27, 148)
        Me.btnAuthTicket.Name = "btnAuthTicket"
        Me.btnAuthTicket.Size = New System.Drawing.Size(194, 36)
        Me.btnAuthTicket.TabIndex = 106
        Me.btnAuthTicket.Text = "Auth Ticket"
        Me.btnAuthTicket.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.White
        Me.btnPrint.Location = New System.Drawing.Point(27, 106)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(194, 36)
        Me.btnPrint.TabIndex = 105
        Me.btnPrint.Text = "Pre/Re-Print Ticket"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnCloseTicket
        '
        Me.btnCloseTicket.BackColor = System.Drawing.Color.Transparent
        Me.btnCloseTicket.BackgroundImage = CType(resources.GetObject("btnCloseTicket.BackgroundImage"), System.Drawing.Image)
        Me.btnCloseTicket.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCloseTicket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCloseTicket.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCloseTicket.ForeColor = System.Drawing.Color.White
        Me.btnCloseTicket.Location = New System.Drawing.Point(27, 190)
        Me.btnCloseTicket.Name = "btnCloseTicket"
        Me.btnCloseTicket.Size = New System.Drawing.Size(194, 36)
        Me.btnCloseTicket.TabIndex = 107
        Me.btnCloseTicket.Text = "Pay / Close Ticket"
        Me.btnCloseTicket.UseVisualStyleBackColor = False
        '
        'btnNewTicket
        '
        Me.btnNewTicket.BackColor = System.Drawing.Color.Transparent
        Me.btnNewTicket.BackgroundImage = CType(resources.GetObject("btnNewTicket.BackgroundImage"), System.Drawing.Image)
        Me.btnNewTicket.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnNewTicket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewTicket.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewTicket.ForeColor = System.Drawing.Color.White
        Me.btnNewTicket.Location = New System.Drawing.Point(27, 64)
        Me.btnNewTicket.Name = "btnNewTicket"
        Me.btnNewTicket.Size = New System.Drawing.Size(194, 36)
        Me.btnNewTicket.TabIndex = 104
        Me.btnNewTicket.Text = "New Ticket"
        Me.btnNewTicket.UseVisualStyleBackColor = False
        '
        'btnOpenTickets
        '
        Me.btnOpenTickets.BackColor = System.Drawing.Color.Transparent
        Me.btnOpenTickets.BackgroundImage = My.Resources.Resources.btn_form_bg_194x36
        Me.btnOpenTickets.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnOpenTickets.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpenTickets.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpenTickets.ForeColor = System.Drawing.Color.White
        Me.btnOpenTickets.Location = New System.Drawing.Point(27, 20)
        Me.btnOpenTickets.Name = "btnOpenTickets"
        Me.btnOpenTickets.Size = New System.Drawing.Size(194, 36)
        Me.btnOpenTickets.TabIndex = 108
        Me.btnOpenTickets.Text = "Open Tickets"
        Me.btnOpenTickets.UseVisualStyleBackColor = False
        Me.btnOpenTickets.Visible = False
        '
        'btnMonitor
        '
        Me.btnMonitor.BackColor = System.Drawing.Color.Transparent
        Me.btnMonitor.BackgroundImage = CType(resources.GetObject("btnMonitor.BackgroundImage"), System.Drawing.Image)
        Me.btnMonitor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnMonitor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMonitor.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonitor.ForeColor = System.Drawing.Color.White
        Me.btnMonitor.Location = New System.Drawing.Point(20, 718)
        Me.btnMonitor.Name = "btnMonitor"
        Me.btnMonitor.Size = New System.Drawing.Size(138, 38)
        Me.btnMonitor.TabIndex = 91
        Me.btnMonitor.Text = "Monitor"
        Me.btnMonitor.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 150)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 16)
        Me.Label2.TabIndex = 207
        Me.Label2.Text = "Item Instructions"
        '
        'txtInstructions
        '
        Me.txtInstructions.Location = New System.Drawing.Point(5, 166)
        Me.txtInstructions.MaxLength = 200
        Me.txtInstructions.Multiline = True
        Me.txtInstructions.Name = "txtInstructions"
        Me.txtInstructions.Size = New System.Drawing.Size(243, 140)
        Me.txtInstructions.TabIndex = 208
        Me.txtInstructions.WordWrap = False
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Transparent
        Me.btnClear.BackgroundImage = CType(resources.GetObject("btnClear.BackgroundImage"), System.Drawing.Image)
        Me.btnClear.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.ForeColor = System.Drawing.Color.White
        Me.btnClear.Location = New System.Drawing.Point(123, 323)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(70, 36)
        Me.btnClear.TabIndex = 210
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(39, 323)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(70, 36)
        Me.btnSave.TabIndex = 209
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSelectAll.Location = New System.Drawing.Point(876, 313)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(89, 20)
        Me.chkSelectAll.TabIndex = 216
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'btnTransfer
        '
        Me.btnTransfer.BackColor = System.Drawing.Color.Transparent
        Me.btnTransfer.BackgroundImage = CType(resources.GetObject("btnTransfer.BackgroundImage"), System.Drawing.Image)
        Me.btnTransfer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnTransfer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTransfer.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransfer.ForeColor = System.Drawing.Color.White
        Me.btnTransfer.Location = New System.Drawing.Point(702, 313)
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.Size = New System.Drawing.Size(88, 52)
        Me.btnTransfer.TabIndex = 215
        Me.btnTransfer.Text = "Transfer"
        Me.btnTransfer.UseVisualStyleBackColor = False
        '
        'btnVoid
        '
        Me.btnVoid.BackColor = System.Drawing.Color.Transparent
        Me.btnVoid.BackgroundImage = CType(resources.GetObject("btnVoid.BackgroundImage"), System.Drawing.Image)
        Me.btnVoid.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnVoid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVoid.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVoid.ForeColor = System.Drawing.Color.White
        Me.btnVoid.Location = New System.Drawing.Point(512, 313)
        Me.btnVoid.Name = "btnVoid"
        Me.btnVoid.Size = New System.Drawing.Size(88, 52)
        Me.btnVoid.TabIndex = 214
        Me.btnVoid.Text = "Void"
        Me.btnVoid.UseVisualStyleBackColor = False
        '
        'btnSendToMonitor
        '
        Me.btnSendToMonitor.BackColor = System.Drawing.Color.Transparent
        Me.btnSendToMonitor.BackgroundImage = CType(resources.GetObject("btnSendToMonitor.BackgroundImage"), System.Drawing.Image)
        Me.btnSendToMonitor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSendToMonitor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSendToMonitor.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendToMonitor.ForeColor = System.Drawing.Color.White
        Me.btnSendToMonitor.Location = New System.Drawing.Point(332, 313)
        Me.btnSendToMonitor.Name = "btnSendToMonitor"
        Me.btnSendToMonitor.Size = New System.Drawing.Size(88, 52)
        Me.btnSendToMonitor.TabIndex = 213
        Me.btnSendToMonitor.Text = "Send To Monitor"
        Me.btnSendToMonitor.UseVisualStyleBackColor = False
        '
        'txtBarCode
        '
        Me.txtBarCode.Location = New System.Drawing.Point(9, 38)
        Me.txtBarCode.MaxLength = 20
        Me.txtBarCode.Name = "txtBarCode"
        Me.txtBarCode.Size = New System.Drawing.Size(110, 23)
        Me.txtBarCode.TabIndex = 202
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 16)
        Me.Label5.TabIndex = 201
        Me.Label5.Text = "Bar / Item Code"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(45, 127)
        Me.txtAmount.MaxLength = 10
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(74, 23)
        Me.txtAmount.TabIndex = 206
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(60, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 16)
        Me.Label4.TabIndex = 205
        Me.Label4.Text = "Amount"
        '
        'txtQty
        '
        Me.txtQty.Location = New System.Drawing.Point(9, 127)
        Me.txtQty.MaxLength = 3
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(30, 23)
        Me.txtQty.TabIndex = 204
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 16)
        Me.Label3.TabIndex = 203
        Me.Label3.Text = "Qty"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(165, 16)
        Me.Label1.TabIndex = 211
        Me.Label1.Text = "Item Code / Description"
        '
        'cboAcctCodes
        '
        Me.cboAcctCodes.FormattingEnabled = True
        Me.cboAcctCodes.Location = New System.Drawing.Point(9, 82)
        Me.cboAcctCodes.Name = "cboAcctCodes"
        Me.cboAcctCodes.Size = New System.Drawing.Size(239, 24)
        Me.cboAcctCodes.TabIndex = 212
        '
        'grdItems
        '
        Me.grdItems.AllowUserToAddRows = False
        Me.grdItems.AllowUserToDeleteRows = False
        Me.grdItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdItems.Location = New System.Drawing.Point(254, 17)
        Me.grdItems.Name = "grdItems"
        Me.grdItems.Size = New System.Drawing.Size(737, 289)
        Me.grdItems.TabIndex = 119
        '
        'btnSetup
        '
        Me.btnSetup.BackColor = System.Drawing.Color.Transparent
        Me.btnSetup.BackgroundImage = CType(resources.GetObject("btnSetup.BackgroundImage"), System.Drawing.Image)
        Me.btnSetup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSetup.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetup.ForeColor = System.Drawing.Color.White
        Me.btnSetup.Location = New System.Drawing.Point(343, 719)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(138, 38)
        Me.btnSetup.TabIndex = 93
        Me.btnSetup.Text = "Setup"
        Me.btnSetup.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Transparent
        Me.btnExit.BackgroundImage = CType(resources.GetObject("btnExit.BackgroundImage"), System.Drawing.Image)
        Me.btnExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(932, 719)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(70, 36)
        Me.btnExit.TabIndex = 99
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnReports
        '
        Me.btnReports.BackColor = System.Drawing.Color.Transparent
        Me.btnReports.BackgroundImage = CType(resources.GetObject("btnReports.BackgroundImage"), System.Drawing.Image)
        Me.btnReports.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnReports.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReports.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReports.ForeColor = System.Drawing.Color.White
        Me.btnReports.Location = New System.Drawing.Point(178, 719)
        Me.btnReports.Name = "btnReports"
        Me.btnReports.Size = New System.Drawing.Size(138, 38)
        Me.btnReports.TabIndex = 92
        Me.btnReports.Text = "Reports"
        Me.btnReports.UseVisualStyleBackColor = False
        '
        'grpTicketItems
        '
        Me.grpTicketItems.Controls.Add(Me.btnDetail)
        Me.grpTicketItems.Controls.Add(Me.cboAcctCodes)
        Me.grpTicketItems.Controls.Add(Me.txtBarCode)
        Me.grpTicketItems.Controls.Add(Me.txtInstructions)
        Me.grpTicketItems.Controls.Add(Me.Label2)
        Me.grpTicketItems.Controls.Add(Me.grdItems)
        Me.grpTicketItems.Controls.Add(Me.Label5)
        Me.grpTicketItems.Controls.Add(Me.Label1)
        Me.grpTicketItems.Controls.Add(Me.Label3)
        Me.grpTicketItems.Controls.Add(Me.btnClear)
        Me.grpTicketItems.Controls.Add(Me.txtQty)
        Me.grpTicketItems.Controls.Add(Me.btnSave)
        Me.grpTicketItems.Controls.Add(Me.Label4)
        Me.grpTicketItems.Controls.Add(Me.chkSelectAll)
        Me.grpTicketItems.Controls.Add(Me.txtAmount)
        Me.grpTicketItems.Controls.Add(Me.btnTransfer)
        Me.grpTicketItems.Controls.Add(Me.btnVoid)
        Me.grpTicketItems.Controls.Add(Me.btnSendToMonitor)
        Me.grpTicketItems.Location = New System.Drawing.Point(11, 334)
        Me.grpTicketItems.Name = "grpTicketItems"
        Me.grpTicketItems.Size = New System.Drawing.Size(998, 374)
        Me.grpTicketItems.TabIndex = 200
        Me.grpTicketItems.TabStop = False
        Me.grpTicketItems.Text = "Ticket Items"
        '
        'btnDetail
        '
        Me.btnDetail.BackColor = System.Drawing.Color.Transparent
        Me.btnDetail.BackgroundImage = CType(resources.GetObject("btnDetail.BackgroundImage"), System.Drawing.Image)
        Me.btnDetail.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDetail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDetail.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetail.ForeColor = System.Drawing.Color.White
        Me.btnDetail.Location = New System.Drawing.Point(178, 118)
        Me.btnDetail.Name = "btnDetail"
        Me.btnDetail.Size = New System.Drawing.Size(70, 36)
        Me.btnDetail.TabIndex = 218
        Me.btnDetail.Text = "Detail"
        Me.btnDetail.UseVisualStyleBackColor = False
        '
        'grpRevenueCenters
        '
        Me.grpRevenueCenters.Location = New System.Drawing.Point(12, 8)
        Me.grpRevenueCenters.Name = "grpRevenueCenters"
        Me.grpRevenueCenters.Size = New System.Drawing.Size(997, 80)
        Me.grpRevenueCenters.TabIndex = 128
        Me.grpRevenueCenters.TabStop = False
        Me.grpRevenueCenters.Text = "Revenue Centers"
        '
        'btnInfo
        '
        Me.btnInfo.BackColor = System.Drawing.Color.Transparent
        Me.btnInfo.BackgroundImage = CType(resources.GetObject("btnInfo.BackgroundImage"), System.Drawing.Image)
        Me.btnInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfo.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInfo.ForeColor = System.Drawing.Color.White
        Me.btnInfo.Location = New System.Drawing.Point(508, 719)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Size = New System.Drawing.Size(138, 38)
        Me.btnInfo.TabIndex = 94
        Me.btnInfo.Text = "Info"
        Me.btnInfo.UseVisualStyleBackColor = False
        '
        'frmPOS_Home
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1022, 766)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnInfo)
        Me.Controls.Add(Me.btnMonitor)
        Me.Controls.Add(Me.grpTicketItems)
        Me.Controls.Add(Me.grpOpenTickets)
        Me.Controls.Add(Me.grpRevenueCenters)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnReports)
        Me.Controls.Add(Me.btnSetup)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOS_Home"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.grdTickets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOpenTickets.ResumeLayout(False)
        Me.grpOpenTickets.PerformLayout()
        CType(Me.grdItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTicketItems.ResumeLayout(False)
        Me.grpTicketItems.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdTickets As System.Windows.Forms.DataGridView
    Friend WithEvents grpOpenTickets As System.Windows.Forms.GroupBox
    Friend WithEvents btnOpenTickets As System.Windows.Forms.Button
    Friend WithEvents btnNewTicket As System.Windows.Forms.Button
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboAcctCodes As System.Windows.Forms.ComboBox
    Friend WithEvents btnCloseTicket As System.Windows.Forms.Button
    Friend WithEvents grdItems As System.Windows.Forms.DataGridView
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnMonitor As System.Windows.Forms.Button
    Friend WithEvents txtBarCode As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnReports As System.Windows.Forms.Button
    Friend WithEvents btnSendToMonitor As System.Windows.Forms.Button
    Friend WithEvents btnTransfer As System.Windows.Forms.Button
    Friend WithEvents btnVoid As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtInstructions As System.Windows.Forms.TextBox
    Friend WithEvents grpTicketItems As System.Windows.Forms.GroupBox
    Friend WithEvents grpRevenueCenters As System.Windows.Forms.GroupBox
    Friend WithEvents btnDetail As System.Windows.Forms.Button
    Friend WithEvents btnAuthTicket As System.Windows.Forms.Button
    Friend WithEvents txtTicketNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblTicketNumber As System.Windows.Forms.Label
    Friend WithEvents btnTicketSearch As System.Windows.Forms.Button
    Friend WithEvents txtTicketBalance As System.Windows.Forms.TextBox
    Friend WithEvents lblTicketBalance As System.Windows.Forms.Label
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents cboTicketsFilter As System.Windows.Forms.ComboBox
#End Region
End Class
