' Sets up the form for configuring a credit card device interface and saves its settings on close.
' Load reads four device tables, binds the port list, fills the connection fields from the first
' interface row for DevID 3, and turns controls on or off by employee. The first Paint then checks
' the account types marked as used. OnClosed tags the chosen port, commits the bound edits, writes
' the four tables back and refreshes the card type. The ShowData handler added in Load is removed
' in FormClosed, and the two grid helpers lay out header captions. Option Compare Text makes every
' string "=" here ignore case.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic
Imports BelroVan.Business
Imports BelroVan.Business.Utility

Partial Public Class frmSetIntAccCC
    Inherits Form

#Region "Public Properties"

#End Region

    ''' <summary>
    ''' Exposes m_bDataValid to callers without letting them change it.
    ''' </summary>
    Public ReadOnly Property DataValid() As Boolean
        Get
            Return m_bDataValid
        End Get
    End Property

    Public Sub SetupValid(ByVal g1 As C1FlexGridClassic)
        ' Paints rows 0 to 1 across every column, but passes -1 for the four trailing arguments,
        ' where SetupSegment passes 2, 0, last row, 0.
        PaintGrid(g1, 0, 0, 1, g1.Cols - 1, -1, -1, -1, -1)

        g1.FixedAlignment(0) = AlignmentSettings.flexAlignCenterCenter
        g1.FixedAlignment(1) = AlignmentSettings.flexAlignCenterCenter

        g1.ColAlignment(0) = AlignmentSettings.flexAlignCenterCenter
        g1.ColAlignment(1) = AlignmentSettings.flexAlignCenterCenter

        ' With restricted merging and row 0 allowed to merge, adjacent cells with equal text join,
        ' so the two identical captions in row 0 show as one heading over Character and Position.
        g1.MergeCells = MergeSettings.flexMergeRestrictAll
        g1.MergeRow(0) = True

        g1.TextMatrix(0, 0) = m_sMsg_12_Verification
        g1.TextMatrix(0, 1) = m_sMsg_12_Verification
        g1.TextMatrix(1, 0) = m_sMsg_9_Character
        g1.TextMatrix(1, 1) = m_sMsg_8_Position
    End Sub

    Public Sub SetupSegment(ByVal g1 As C1FlexGridClassic)
        PaintGrid(g1, 0, 0, 1, g1.Cols - 1, 2, 0, g1.Rows - 1, 0)

        g1.FixedAlignment(0) = AlignmentSettings.flexAlignCenterCenter
        g1.FixedAlignment(1) = AlignmentSettings.flexAlignCenterCenter
        g1.FixedAlignment(2) = AlignmentSettings.flexAlignCenterCenter

        g1.ColAlignment(1) = AlignmentSettings.flexAlignCenterCenter
        g1.ColAlignment(2) = AlignmentSettings.flexAlignCenterCenter

        g1.MergeCells = MergeSettings.flexMergeRestrictAll
        g1.MergeRow(0) = True

        ' Both header cells in columns 1 and 2 get the same text, so they merge into one Position
        ' caption above the Start and End columns.
        g1.TextMatrix(0, 1) = m_sMsg_8_Position
        g1.TextMatrix(0, 2) = m_sMsg_8_Position
        g1.TextMatrix(1, 1) = m_sMsg_5_Start
        g1.TextMatrix(1, 2) = m_sMsg_3_End
        ' Rows 2 to 6 name one field each in column 0, and each field takes a start and an end
        ' position in columns 1 and 2.
        g1.TextMatrix(2, 0) = m_sMsg_3_Seq
        g1.TextMatrix(3, 0) = m_sMsg_4_Date
        g1.TextMatrix(4, 0) = m_sMsg_4_Time
        g1.TextMatrix(5, 0) = m_sMsg_6_Room_N
        g1.TextMatrix(6, 0) = m_sMsg_5_Money
    End Sub


    ''' <summary>
    ''' Runs before the base close handling. The selected port gets the credit card tag, pending
    ''' edits are committed, and all four device tables are written back. If cboPort.Text does not
    ''' hold a number, no port gets the tag.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Dim s As Short
        With mdsDevicePA.Tables(0)
            For s = 0 To .Rows.Count() - 1 Step 1
                ' Each row that holds the tag is cleared before the port test, so only the chosen
                ' port keeps it. Example: port 1 tagged and cboPort showing "2" leaves row 1 empty
                ' and row 2 tagged.
                If .Rows(s).Item("Description") = csPortDesc Then .Rows(s).Item("Description") = ""
                ' AndAlso keeps CInt from running when the text is not numeric, where it would
                ' throw.
                If IsNumeric(cboPort.Text) AndAlso .Rows(s).Item("PortNum") = CInt(cboPort.Text) Then .Rows(s).Item("Description") = csPortDesc
            Next
        End With

        sbSaveData()

        ' Pushes any value still held in a bound control into its row; without this, the Update
        ' calls below would miss the last edit.
        BindingContext(mdsDevice_CC, "DeviceInterface_CC").EndCurrentEdit()
        BindingContext(mdsDevices, "DeviceInterfaces").EndCurrentEdit()
        BindingContext(mdsDevicePA, "DevicePortAssignment").EndCurrentEdit()
        BindingContext(mdsDeviceIPC, "DeviceInterfacePostingCodes").EndCurrentEdit()

        Globals.Tables.Update(mdsDevices, "DeviceInterfaces")
        Globals.Tables.Update(mdsDevice_CC, "DeviceInterface_CC")
        Globals.Tables.Update(mdsDevicePA, "DevicePortAssignment")
        Globals.Tables.Update(mdsDeviceIPC, "DeviceInterfacePostingCodes")

        ' Read after the tables are written, so the global card type reflects the saved rows.
        Globals.CC_Interface.CC_Type = GetCCType()

        ' The base handling runs last, after all saving is done.
        MyBase.OnClosed(e)
    End Sub

    Private Sub frmSetIntAccCC_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, not only the first.
        lstAccType.Focus()
    End Sub

    Private Sub frmSetIntAccCC_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Detaches the handler added in Load, so the device server stops calling into this closed
        ' form.
        RemoveHandler Globals.DeviceServer.ShowData, AddressOf ShowData
    End Sub

    Private Sub frmSetIntAccCC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' Publishes this instance through the shared frmCC reference.
        frmCC = Me

        AddHandler Globals.DeviceServer.ShowData, AddressOf ShowData

        ' All four tables must be loaded before the views, SetupBindings and Setupclist, which
        ' read them.
        mdsDeviceIPC = Business.Management.GetDeviceInterfacePostingCodes()
        mdsDevices = Business.Management.GetDeviceInterfaces()
        mdsDevicePA = DeviceInterface.GetDevicePA()
        mdsDevice_CC = DeviceInterface.GetDeviceInterface_CC()

        ' Both views filter on the string '3'; the fields below read only the first matching
        ' interface row.
        mDeviceIFView = New DataView(mdsDevices.Tables(0), "DevID = '3'", "", DataViewRowState.CurrentRows)
        mDevicePCView = New DataView(mdsDeviceIPC.Tables(0), "INTID = '3'", "", DataViewRowState.CurrentRows)

        SetupBindings()

        ' The tab control takes the settings group's position and starts hidden.
        TabControl1.Left = gbSettings1.Left
        TabControl1.Top = gbSettings1.Top

        TabControl1.Visible = False

        Try
            ' With no matching row, or a value that cannot go into Text, the empty Catch stops at
            ' the failing line, and every field after it keeps its prior text.
            cboPort.Text = mDeviceIFView.Item(0)("port")
            cboBaud.Text = mDeviceIFView.Item(0)("baud")
            cboParity.Text = mDeviceIFView.Item(0)("parity")
            cboData.Text = mDeviceIFView.Item(0)("data_bit")
            cboStop.Text = mDeviceIFView.Item(0)("stop_bit")
            txtIPaddress.Text = mDeviceIFView.Item(0)("ip_address")
            txtIPport.Text = mDeviceIFView.Item(0)("ip_port")
            txtIPaddress2.Text = mDeviceIFView.Item(0)("ip_address2")
            txtIPport2.Text = mDeviceIFView.Item(0)("ip_port2")
            txtServiceName.Text = mDeviceIFView.Item(0)("service_name")
        Catch
        End Try

        Setupclist()


        ' Only employee ID 1 gets the test-transaction controls and editable settings. Merchant
        ' and terminal IDs stay disabled in both branches, and rbSum, rbDetail and rbTotals stay
        ' hidden in both.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            lblPropertyName.Visible = True
            txtPropertyName.Visible = True
            lblCCnum.Visible = True
            txtCCnum.Visible = True
            lblCCexp.Visible = True
            txtCCexp.Visible = True
            lblAmount.Visible = True
            txtAmount.Visible = True
            lblAuthCode.Visible = True
            txtAuthCode.Visible = True
            btnProcess.Visible = True
            rbMT.Visible = True
            rbAUTH.Visible = True
            rbINC.Visible = True
            rbReversal.Visible = True
            rbSum.Visible = False
            rbDetail.Visible = False
            rbTotals.Visible = False
            rbFinished.Visible = True
            txtTrack1.Visible = True
            txtTrack2.Visible = True

            cboPort.Enabled = True
            cboBaud.Enabled = True
            cboParity.Enabled = True
            cboData.Enabled = True
            cboStop.Enabled = True
            lstAccType.Enabled = True
            txtPhoneNum1.Enabled = True
            txtPhoneNum2.Enabled = True
            txtModemInit.Enabled = True
            txtIPaddress.Enabled = True
            txtIPport.Enabled = True
            txtIPaddress2.Enabled = True
            txtIPport2.Enabled = True
            txtServiceName.Enabled = True
            txtMerchantID.Enabled = False
            txtTerminalID.Enabled = False
            txtBIN.Enabled = True
            txtAgent.Enabled = True
            txtChain.Enabled = True
            txtStore.Enabled = True
            txtTerminal.Enabled = True
            txtPortID.Enabled = True
            cboTZ.Enabled = True
            txtMCC.Enabled = True
            btnReleasePendingAuths.Visible = True
            txtCurrencyCode.ReadOnly = False
            txtCountryCode.ReadOnly = False
            btnModify.Enabled = True

        Else
            lblPropertyName.Visible = False
            txtPropertyName.Visible = False
            lblCCnum.Visible = False
            txtCCnum.Visible = False
            lblCCexp.Visible = False
            txtCCexp.Visible = False
            lblAmount.Visible = False
            txtAmount.Visible = False
            lblAuthCode.Visible = False
            txtAuthCode.Visible = False
            btnProcess.Visible = False
            rbMT.Visible = False
            rbAUTH.Visible = False
            rbINC.Visible = False
            rbReversal.Visible = False
            rbSum.Visible = False
            rbDetail.Visible = False
            rbTotals.Visible = False
            rbFinished.Visible = False
            txtTrack1.Visible = False
            txtTrack2.Visible = False

            cboPort.Enabled = False
            cboBaud.Enabled = False
            cboParity.Enabled = False
            cboData.Enabled = False
            cboStop.Enabled = False
            lstAccType.Enabled = False
            txtPhoneNum1.Enabled = False
            txtPhoneNum2.Enabled = False
            txtModemInit.Enabled = False
            txtIPaddress.Enabled = False
            txtIPport.Enabled = False
            txtIPaddress2.Enabled = False
            txtIPport2.Enabled = False
            txtServiceName.Enabled = False
            txtMerchantID.Enabled = False
            txtTerminalID.Enabled = False
            txtBIN.Enabled = False
            txtAgent.Enabled = False
            txtChain.Enabled = False
            txtStore.Enabled = False
            txtTerminal.Enabled = False
            txtPortID.Enabled = False
            cboTZ.Enabled = False
            txtMCC.Enabled = False
            btnReleasePendingAuths.Visible = False
            txtCurrencyCode.ReadOnly = True
            txtCountryCode.ReadOnly = True
            btnModify.Enabled = False
        End If

        ' bFormLoaded is set last, after the screen and lane combo boxes are filled.
        sbFillScreen(-1)
        SetupgrdCCLanecboBoxes()
        bFormLoaded = True
    End Sub

    ''' <summary>
    ''' Ensures the body of the Paint handler runs once, on the first paint after load.
    ''' </summary>
    Dim ef As Boolean
    Private Sub frmSetIntAccCC_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim s As Short

        If Not (ef) Then
            ef = True

            For s = 0 To lstAccType.Items.Count() - 1 Step 1
                ' Uses the same index s for the list item and the table row, which relies on
                ' Setupclist adding one item per row in row order. Example: row 2 with Is_Used
                ' true checks and selects item 2.
                If CBool(mdsDevice_CC.Tables(0).Rows(s)("Is_Used")) Then
                    lstAccType.SetItemChecked(CType(s, Integer), True)
                    lstAccType.SetSelected(CType(s, Integer), True)
                End If
            Next s
            ' Lane grid setup happens here, after the first paint, rather than in Load.
            SetupgrdCCLane()

        End If
    End Sub

    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        ' The monitor opens modally on this device type's log file, and its packet text is copied
        ' back once it closes.
        frmMon.LogFileName = Globals.DeviceServer.LogFilePath(csDevType, False)
        frmMon.ShowDialog(Me)
        lblPacket.Text = frmMon.lblPacket.Text
    End Sub

    Private Sub Setupclist()
        'Populate list of account types
        Dim r As Integer
        For r = 0 To mdsDevice_CC.Tables(0).Rows.Count - 1 Step 1
            ' Adds each account type with its is_used value as the initial check state, one item
            ' per row.
            lstAccType.Items.Add(mdsDevice_CC.Tables(0).Rows(r)("acnt_type"), mdsDevice_CC.Tables(0).Rows(r)("is_used"))
        Next r
    End Sub

    Private Sub SetupBindings()
        ' Setup combo boxes

        Try
            ' Lists only ports with no description or the credit card one, so ports assigned to
            ' other devices are left out. A "0" entry is then put at the top.
            marrPrtCodes = BuildComboArray("DevicePortAssignment", "PortNum", "", "", "", "Description = '' or Description = 'Credit Card'", "", True)
            marrPrtCodes.Insert(0, New ComboArray(Convert.ToString("0")))

            cboPort.DataSource = marrPrtCodes
            ' Shows Description and uses ID as the value; if building the array throws, the empty
            ' Catch leaves cboPort unbound.
            cboPort.DisplayMember = "Description"
            cboPort.ValueMember = "ID"
        Catch
        End Try
    End Sub

End Class
