' Edits the settings of the device interface whose id is csIntNum: its serial port, the accounting
' codes posted for each call category, and a list of record formats, each with verification
' characters, field positions and wakeup fields. Load reads five DataSets, filters the interface
' and posting-code rows to this id, binds the code combos and shows the first format marked used.
' Grid and control edits are written straight into the selected format's rows. sbSaveData copies
' the port and code choices into their tables and writes all five DataSets, and runs on Save, on
' Update (which then notifies the device server) and on close. Rows of mdsDevice_ICA, rows of
' mdsDevice_ICA_WU and the items of lstAccType are matched by position, so all three must keep the
' same order and count. Option Compare Text makes the string tests below ignore case, such as the
' "Custom" and "NEC" checks and the duplicate-name check.
Option Compare Text

Imports BelroVan.Business

Public Class frmSetIntAccICA
    ''' <summary>
    ''' One monitor form is created with this form and reused for every Monitor click, so it keeps
    ''' its state between openings.
    ''' </summary>
    Dim frmMon As New frmSetIntAccMon
    ''' <summary>
    ''' Posting-code rows for all interfaces; mDevicePCView narrows them to this one, and sbSaveData
    ''' edits the matching row.
    ''' </summary>
    Dim mdsDeviceIPC As New DataSet
    Dim mdsDevices As New DataSet
    ''' <summary>
    ''' Port assignment rows; sbSaveData marks the port chosen here with csPortDesc.
    ''' </summary>
    Dim mdsDevicePA As New DataSet
    ''' <summary>
    ''' One row per record format, in the same order as the lstAccType items.
    ''' </summary>
    Dim mdsDevice_ICA As New DataSet
    ''' <summary>
    ''' Wakeup settings per format, indexed by the same list position as mdsDevice_ICA.
    ''' </summary>
    Dim mdsDevice_ICA_WU As New DataSet
    Dim mdsDevice_ICA_WU_CFG As New DataSet

    ''' <summary>
    ''' Each combo gets its own list. Combos sharing one data source would share a binding position,
    ''' so choosing a code in one would move the others too.
    ''' </summary>
    Dim marrDirCodes As ArrayList
    Dim marrCCCodes As ArrayList
    Dim marrLocCodes As ArrayList
    Dim marrLngCodes As ArrayList
    Dim marrTolCodes As ArrayList
    Dim marrIntCodes As ArrayList
    Dim marr900Codes As ArrayList
    Dim marrAdmCodes As ArrayList
    Dim marrLosCodes As ArrayList
    Dim marrAdHCodes As ArrayList
    Dim marrLoHCodes As ArrayList
    Dim marrPrtCodes As ArrayList
    ''' <summary>
    ''' Filtered to the row whose DevID is csIntNum; only its first row is read at load.
    ''' </summary>
    Dim mDeviceIFView As New DataView
    Dim mDevicePCView As New DataView
    ''' <summary>
    ''' Stays False while Load fills the controls, so the list handlers ignore the events that
    ''' filling raises. lstAccType_ItemCheck also clears it briefly to block its own re-entry.
    ''' </summary>
    Dim bFormLoaded As Boolean = False

    ''' <summary>
    ''' Text that marks the port assignment row owned by this interface, in both the port filter and
    ''' sbSaveData.
    ''' </summary>
    Private Const csPortDesc As String = "Image Call Accounting"
    Private Const csDevType As String = "ICA"
    ''' <summary>
    ''' Used as text in the view filters and row matches, and turned into a number with Val for
    ''' DEVID in new format rows.
    ''' </summary>
    Private Const csIntNum As String = "2"

    ''' <summary>
    ''' Lays out the verification grid. Rows 0 and 1 are headers, and rows 2 to 5 hold four
    ''' character/position pairs that sbFillScreen fills and g1_AfterEdit reads back.
    ''' </summary>
    Public Sub SetupValid(ByVal g1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)

        'PaintGrid
        Call PaintGrid(g1, 0, 0, 1, g1.Cols - 1, -1, -1, -1, -1)
        g1.FixedAlignment(0) = 4
        g1.FixedAlignment(1) = 4
        g1.ColAlignment(0) = 4
        g1.ColAlignment(1) = 4
        g1.Width = 148
        g1.Height = 106
        g1.ColWidth(0) = 80
        g1.ColWidth(1) = 65
        g1.MergeCells = 4
        g1.MergeRow(0) = True

        ' Both header cells get the same text so that, with MergeRow(0) on, they show as one
        ' merged caption.
        g1.TextMatrix(0, 0) = m_sMsg_12_Verification
        g1.TextMatrix(0, 1) = m_sMsg_12_Verification
        g1.TextMatrix(1, 0) = m_sMsg_9_Character
        g1.TextMatrix(1, 1) = m_sMsg_8_Position

    End Sub

    ''' <summary>
    ''' Lays out the field-position grid. Rows 2 to 9 name the record fields, column 1 holds start
    ''' positions and column 2 end positions. sbFillScreen, g2_AfterEdit, pbAdd_Click and
    ''' txtDurFmt_Leave all rely on this row and column layout.
    ''' </summary>
    Public Sub SetupSegment(ByVal g1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)

        'PaintGrid
        Call PaintGrid(g1, 0, 0, 1, g1.Cols - 1, 2, 0, g1.Rows - 1, 0)
        g1.FixedAlignment(0) = 4
        g1.FixedAlignment(1) = 4
        g1.FixedAlignment(2) = 4
        g1.ColAlignment(1) = 4
        g1.ColAlignment(2) = 4
        g1.Width = 183
        g1.Height = 173
        g1.ColWidth(0) = 80
        g1.ColWidth(1) = 50
        g1.ColWidth(2) = 50
        g1.MergeCells = 4
        g1.MergeRow(0) = True

        ' Same text in both cells, so the merged row 0 shows a single caption over the start and
        ' end columns.
        g1.TextMatrix(0, 1) = m_sMsg_8_Position
        g1.TextMatrix(0, 2) = m_sMsg_8_Position

        g1.TextMatrix(1, 1) = m_sMsg_5_Start
        g1.TextMatrix(1, 2) = m_sMsg_3_End

        g1.TextMatrix(2, 0) = m_sMsg_3_Seq
        g1.TextMatrix(3, 0) = m_sMsg_4_Date
        g1.TextMatrix(4, 0) = m_sMsg_4_Time
        g1.TextMatrix(5, 0) = m_sMsg_6_Room_N
        g1.TextMatrix(6, 0) = m_sMsg_5_Phone
        g1.TextMatrix(7, 0) = m_sMsg_8_Duration
        g1.TextMatrix(8, 0) = m_sMsg_9_Start_DT
        g1.TextMatrix(9, 0) = m_sMsg_7_End_DT

    End Sub

    ''' <summary>
    ''' Lays out the wakeup option grid: rows 2 to 5 name the options, and column 1 holds the text
    ''' stored for each in mdsDevice_ICA_WU.
    ''' </summary>
    Public Sub SetupValidWU(ByVal g1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)

        'PaintGrid
        Call PaintGrid(g1, 0, 0, 1, g1.Cols - 1, 2, 0, g1.Rows - 1, 0)
        g1.FixedAlignment(0) = 4
        g1.FixedAlignment(1) = 4
        g1.Width = 255
        g1.Height = 106
        g1.ColWidth(0) = 100
        g1.ColWidth(1) = 155
        g1.MergeCells = 4
        g1.MergeRow(0) = True

        g1.TextMatrix(0, 0) = m_sMsg_12_Verification
        g1.TextMatrix(0, 1) = m_sMsg_12_Verification
        g1.TextMatrix(1, 0) = m_sMsg_6_Option
        g1.TextMatrix(1, 1) = m_sMsg_11_Description

        g1.TextMatrix(1, 1) = m_sMsg_11_Description
        g1.TextMatrix(2, 0) = m_sMsg_6_Wakeup
        g1.TextMatrix(3, 0) = m_sMsg_3_Set
        g1.TextMatrix(4, 0) = m_sMsg_8_Answered
        g1.TextMatrix(5, 0) = m_sMsg_11_No_Answered

    End Sub

    ''' <summary>
    ''' Lays out the wakeup field-position grid. Rows 2 to 5 are room, date, time and wakeup time,
    ''' with start and end positions in columns 1 and 2, matching sbFillScreenWU and g4_AfterEdit.
    ''' </summary>
    Public Sub SetupSegmentWU(ByVal g1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)

        'PaintGrid
        Call PaintGrid(g1, 0, 0, 1, g1.Cols - 1, 2, 0, g1.Rows - 1, 0)
        g1.FixedAlignment(0) = 4
        g1.FixedAlignment(1) = 4
        g1.FixedAlignment(2) = 4
        g1.ColAlignment(1) = 4
        g1.ColAlignment(2) = 4
        g1.Width = 183
        g1.Height = 105
        g1.ColWidth(0) = 80
        g1.ColWidth(1) = 50
        g1.ColWidth(2) = 50
        g1.MergeCells = 4
        g1.MergeRow(0) = True

        g1.TextMatrix(0, 1) = m_sMsg_8_Position
        g1.TextMatrix(0, 2) = m_sMsg_8_Position

        g1.TextMatrix(1, 1) = m_sMsg_5_Start
        g1.TextMatrix(1, 2) = m_sMsg_3_End
        g1.TextMatrix(2, 0) = m_sMsg_6_Room_N
        g1.TextMatrix(3, 0) = m_sMsg_4_Date
        g1.TextMatrix(4, 0) = m_sMsg_4_Time
        g1.TextMatrix(5, 0) = m_sMsg_7_Time_WU

    End Sub

    ''' <summary>
    ''' Closing the form always saves, and any error is shown in a message, so an edit is kept even
    ''' without pressing Save.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try
            Call sbSaveData()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
        MyBase.OnClosed(e)
    End Sub

    Private Sub frmSetIntAccICA_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Puts focus on the format list each time the form becomes active, not only on first show.
        lstAccType.Focus()
    End Sub

    ''' <summary>
    ''' The order of steps matters here. The DataSets are loaded before the views are built on them.
    ''' The combos are bound before SelectedValue is set from the posting codes. The grids get their
    ''' header layout before sbFillScreen writes data rows. bFormLoaded is set last, so list events
    ''' raised while filling are ignored.
    ''' </summary>
    Private Sub frmSetIntAccICA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        Globals.Translate.TranslateForm(Me)
        ' Stores this instance in frmICA for code outside the form.
        frmICA = Me

        mdsDeviceIPC = Business.Management.GetDeviceInterfacePostingCodes()

        mdsDevices = Business.Management.GetDeviceInterfaces()
        mdsDevicePA = DeviceInterface.GetDevicePA()
        mdsDevice_ICA = DeviceInterface.GetDeviceInterface_ICA()
        mdsDevice_ICA_WU = DeviceInterface.GetDeviceInterface_ICA_WU()

        ' With csIntNum "2" the filter reads DevID = '2'; mDevicePCView works the same way on
        ' INTID.
        mDeviceIFView = New DataView(mdsDevices.Tables(0), "DevID = '" & csIntNum & "'", "", DataViewRowState.CurrentRows)
        mDevicePCView = New DataView(mdsDeviceIPC.Tables(0), "INTID = '" & csIntNum & "'", "", DataViewRowState.CurrentRows)

        Call SetupBindings()

        ' If there is no row for this interface, mDeviceIFView(0) throws and the empty Catch
        ' leaves the port controls at their defaults. A DBNull column stops the block at that
        ' field and leaves the earlier fields set.
        Try
            cboPort.Text = mDeviceIFView(0)("port")
            cboBaud.Text = mDeviceIFView(0)("baud")
            cboParity.Text = mDeviceIFView(0)("parity")
            cboData.Text = mDeviceIFView(0)("data_bit")
            cboStop.Text = mDeviceIFView(0)("stop_bit")

            chkDTREnable.Checked = mDeviceIFView(0)("DTREnable")
            chkRTSEnable.Checked = mDeviceIFView(0)("RTSEnable")
            cboHandShake.SelectedIndex = mDeviceIFView(0)("HandShake")
        Catch
        End Try

        Try
            ' SelectedValue picks the entry whose ID matches, which only works because
            ' SetupBindings has already bound each combo with ValueMember "ID".
            cboDirAss.SelectedValue = mDevicePCView(0)("directory_assistance")
            cboCC.SelectedValue = mDevicePCView(0)("credit_card")
            cboLoc.SelectedValue = mDevicePCView(0)("local")
            cboLngDis.SelectedValue = mDevicePCView(0)("long_distance")
            cboTolFre.SelectedValue = mDevicePCView(0)("toll_free")
            cboInt.SelectedValue = mDevicePCView(0)("international")
            cbo900.SelectedValue = mDevicePCView(0)("calls_900")
            cboAdmCal.SelectedValue = mDevicePCView(0)("admin")
            cboLosCal.SelectedValue = mDevicePCView(0)("lost")
            cboAdmHouse.SelectedValue = mDevicePCView(0)("admin_house")
            cboLostHouse.SelectedValue = mDevicePCView(0)("lost_house")
        Catch
        End Try

        Call Setupclist()
        Call SetupValid(g1)
        Call SetupSegment(g2)

        Call SetupValidWU(g3)
        Call SetupSegmentWU(g4)
        ' -1 means no explicit choice, so each fill picks the first format whose is_used flag is
        ' set.
        Call sbFillScreen(-1)
        Call sbFillScreenWU(-1)

        ' Only EmployeeID 1 may edit the port, formats and grids. This runs after sbFillScreen, so
        ' at load it alone decides the grid state; later list selections let sbFillScreen decide
        ' per format.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            cboPort.Enabled = True
            cboBaud.Enabled = True
            cboParity.Enabled = True
            cboData.Enabled = True
            cboStop.Enabled = True
            txtResCode.Enabled = True
            lstAccType.Enabled = True
            GroupBox3.Enabled = True
            g1.Enabled = True
            g2.Enabled = True

            g3.Enabled = True
            g4.Enabled = True
            lblDurFmt.Enabled = True
            txtDurFmt.Enabled = True
        Else
            cboPort.Enabled = False
            cboBaud.Enabled = False
            cboParity.Enabled = False
            cboData.Enabled = False
            cboStop.Enabled = False
            txtResCode.Enabled = False
            lstAccType.Enabled = False
            GroupBox3.Enabled = False
            g1.Enabled = False
            g2.Enabled = False

            g3.Enabled = False
            g4.Enabled = False
            lblDurFmt.Enabled = False
            txtDurFmt.Enabled = False
        End If
        bFormLoaded = True

    End Sub

    ''' <summary>
    ''' Makes the Paint handler run its body once, on the first paint.
    ''' </summary>
    Dim eh As Boolean
    ''' <summary>
    ''' On the first paint, ticks and selects each list item whose row has Is_Used set. bFormLoaded
    ''' is already True by then, so SetSelected raises SelectedIndexChanged and the grids are
    ''' refilled for that item. The loop indexes table rows by list position, so it relies on both
    ''' having the same count.
    ''' </summary>
    Private Sub frmSetIntAccICA_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If Not eh Then
            eh = True
            Dim i As Int16

            For i = 0 To lstAccType.Items.Count - 1
                If CBool(mdsDevice_ICA.Tables(0).Rows(i)("Is_Used")) Then
                    lstAccType.SetItemChecked(i, True)
                    lstAccType.SetSelected(i, True)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds one list item per format row, in table order, with is_used as its check state. This
    ''' shared order is what lets every handler use the list index as a row index.
    ''' </summary>
    Private Sub Setupclist()
        Dim i As Integer

        For i = 0 To mdsDevice_ICA.Tables(0).Rows.Count - 1
            lstAccType.Items.Add(mdsDevice_ICA.Tables(0).Rows(i)("acnt_type"), mdsDevice_ICA.Tables(0).Rows(i)("is_used"))
        Next

    End Sub

    ''' <summary>
    ''' Binds the port and accounting-code combos. Each binding has its own Try, so a failed lookup
    ''' leaves only that combo empty. The first seven combos list codes filtered with GuestLedger=1,
    ''' the admin and lost combos use GuestLedger=0, and the two house combos list HouseAccount
    ''' rows.
    ''' </summary>
    Private Sub SetupBindings()
        Dim marr As ArrayList

        Try
            ' Offers only ports with an empty Description or with csPortDesc, so ports claimed by
            ' other interfaces are left out. An entry built from "0" is then inserted at the top.
            marrPrtCodes = Utility.BuildComboArray("DevicePortAssignment", "PortNum", "", "", "", "Description = '' or Description = 'Image Call Accounting'", "", True)
            marrPrtCodes.Insert(0, New ComboArray(Convert.ToString("0")))
            cboPort.DataSource = marrPrtCodes
            cboPort.DisplayMember = "Description"
            cboPort.ValueMember = "ID"
        Catch
        End Try

        Try
            marrDirCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctTypeID=1", "", True)
            cboDirAss.DataSource = marrDirCodes
            cboDirAss.DisplayMember = "Description"
            cboDirAss.ValueMember = "ID"
        Catch
        End Try

        Try
            marrCCCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctTypeID=1", "", True)
            cboCC.DataSource = marrCCCodes
            cboCC.DisplayMember = "Description"
            cboCC.ValueMember = "ID"
        Catch
        End Try

        Try
            marrLocCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctTypeID=1", "", True)
            cboLoc.DataSource = marrLocCodes
            cboLoc.DisplayMember = "Description"
            cboLoc.ValueMember = "ID"
        Catch
        End Try

        Try
            marrLngCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctTypeID=1", "", True)
            cboLngDis.DataSource = marrLngCodes
            cboLngDis.DisplayMember = "Description"
            cboLngDis.ValueMember = "ID"
        Catch
        End Try

        Try
            marrTolCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctTypeID=1", "", True)
            cboTolFre.DataSource = marrTolCodes
            cboTolFre.DisplayMember = "Description"
            cboTolFre.ValueMember = "ID"
        Catch
        End Try

        Try
            marrIntCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctTypeID=1", "", True)
            cboInt.DataSource = marrIntCodes
            cboInt.DisplayMember = "Description"
            cboInt.ValueMember = "ID"
        Catch
        End Try

        Try
            marr900Codes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctTypeID=1", "", True)
            cbo900.DataSource = marr900Codes
            cbo900.DisplayMember = "Description"
            cbo900.ValueMember = "ID"
        Catch
        End Try

        Try
            marrAdmCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=0 and AcctTypeID=1", "", True)
            cboAdmCal.DataSource = marrAdmCodes
            cboAdmCal.DisplayMember = "Description"
            cboAdmCal.ValueMember = "ID"
        Catch
        End Try

        Try
            marrLosCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=0 and AcctTypeID=1", "", True)
            cboLosCal.DataSource = marrLosCodes
            cboLosCal.DisplayMember = "Description"
            cboLosCal.ValueMember = "ID"
        Catch
        End Try

        Try
            marrAdHCodes = Utility.BuildComboArray("HouseAccount", "Description", "HouseAcctID", "", "", "GuestLedger=0", "", True)
            cboAdmHouse.DataSource = marrAdHCodes
            cboAdmHouse.DisplayMember = "Description"
            cboAdmHouse.ValueMember = "ID"
        Catch
        End Try

        Try
            marrLoHCodes = Utility.BuildComboArray("HouseAccount", "Description", "HouseAcctID", "", "", "GuestLedger=0", "", True)
            cboLostHouse.DataSource = marrLoHCodes
            cboLostHouse.DisplayMember = "Description"
            cboLostHouse.ValueMember = "ID"
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Shows the format row at iVal in the verification and position grids and related controls,
    ''' with -1 meaning the first used row. SelectedIndex -1 from the list also lands here and takes
    ''' that path. An empty table leaves the screen unchanged.
    ''' </summary>
    Private Sub sbFillScreen(ByVal iVal As Int16)
        Dim i As Int16

        If mdsDevice_ICA.Tables(0).Rows.Count > 0 Then

            If iVal = -1 Then
                ' Example: with is_used False, True, False the loop exits at i = 1, so row 1 is
                ' shown. If all are False, i ends at the row count (3), and the IIf falls back to
                ' row 0.
                For i = 0 To mdsDevice_ICA.Tables(0).Rows.Count - 1
                    If CBool(mdsDevice_ICA.Tables(0).Rows(i)("is_used")) Then
                        Exit For
                    End If
                Next
                iVal = IIf(i >= mdsDevice_ICA.Tables(0).Rows.Count, 0, i)
            End If

            ' The format grids are editable only for EmployeeID 1, and only when the format is
            ' named Custom or NEC.
            If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                If mdsDevice_ICA.Tables(0).Rows(iVal)("acnt_type") = "Custom" OrElse mdsDevice_ICA.Tables(0).Rows(iVal)("acnt_type") = "NEC" Then
                    GroupBox3.Enabled = True
                    g1.Enabled = True
                    g2.Enabled = True
                Else
                    GroupBox3.Enabled = False
                    g1.Enabled = False
                    g2.Enabled = False
                End If
            Else
                GroupBox3.Enabled = False
                g1.Enabled = False
                g2.Enabled = False
            End If


            Dim mdr As DataRow = mdsDevice_ICA.Tables(0).Rows(iVal)

            ' Clears the verification cells first, so a DBNull column below shows blank instead of
            ' keeping the previous format's value.
            txtResCode.Text = ""
            g1.TextMatrix(2, 0) = ""
            g1.TextMatrix(2, 1) = ""
            g1.TextMatrix(3, 0) = ""
            g1.TextMatrix(3, 1) = ""
            g1.TextMatrix(4, 0) = ""
            g1.TextMatrix(4, 1) = ""
            g1.TextMatrix(5, 0) = ""
            g1.TextMatrix(5, 1) = ""

            ' postNC is assigned without a DBNull check, so the row must hold a value there.
            cbNoCharge.Checked = mdr("postNC")
            If Not IsDBNull(mdr("ResponseCode")) Then
                txtResCode.Text = mdr("ResponseCode")
            End If

            If Not IsDBNull(mdr("VER_c1")) Then
                g1.TextMatrix(2, 0) = mdr("VER_c1")
            End If

            If Not IsDBNull(mdr("VER_p1")) Then
                g1.TextMatrix(2, 1) = mdr("VER_p1").ToString()
            End If

            If Not IsDBNull(mdr("VER_c2")) Then
                g1.TextMatrix(3, 0) = mdr("VER_c2")
            End If

            If Not IsDBNull(mdr("VER_p2")) Then
                g1.TextMatrix(3, 1) = mdr("VER_p2").ToString()
            End If

            If Not IsDBNull(mdr("VER_c3")) Then
                g1.TextMatrix(4, 0) = mdr("VER_c3")
            End If

            If Not IsDBNull(mdr("VER_p3")) Then
                g1.TextMatrix(4, 1) = mdr("VER_p3").ToString()
            End If

            If Not IsDBNull(mdr("VER_c4")) Then
                g1.TextMatrix(5, 0) = mdr("VER_c4")
            End If

            If Not IsDBNull(mdr("VER_p4")) Then
                g1.TextMatrix(5, 1) = mdr("VER_p4").ToString()
            End If


            ' ToString turns DBNull into an empty string, so missing positions show as blank cells
            ' rather than throwing.
            g2.TextMatrix(2, 1) = mdr("beg_seq").ToString()
            g2.TextMatrix(2, 2) = mdr("end_seq").ToString()
            g2.TextMatrix(3, 1) = mdr("beg_date").ToString()
            g2.TextMatrix(3, 2) = mdr("end_date").ToString()
            g2.TextMatrix(4, 1) = mdr("beg_time").ToString()
            g2.TextMatrix(4, 2) = mdr("end_time").ToString()
            g2.TextMatrix(5, 1) = mdr("beg_room").ToString()
            g2.TextMatrix(5, 2) = mdr("end_room").ToString()
            g2.TextMatrix(6, 1) = mdr("beg_phone").ToString()
            g2.TextMatrix(6, 2) = mdr("end_phone").ToString()
            g2.TextMatrix(7, 1) = mdr("beg_dur").ToString()
            g2.TextMatrix(7, 2) = mdr("end_dur").ToString()
            g2.TextMatrix(8, 1) = mdr("beg_dur_start").ToString()
            g2.TextMatrix(8, 2) = mdr("end_dur_start").ToString()
            g2.TextMatrix(9, 1) = mdr("beg_dur_end").ToString()
            g2.TextMatrix(9, 2) = mdr("end_dur_end").ToString()
            txtDurFmt.Text = mdr("dur_fmt").ToString()

        End If

    End Sub

    ''' <summary>
    ''' Works like sbFillScreen for the wakeup grids, choosing its own first used row when iVal is
    ''' -1. lstAccType_ItemCheck sets Is_Used in both tables together, so both choices normally land
    ''' on the same index.
    ''' </summary>
    Private Sub sbFillScreenWU(ByVal iVal As Int16)
        Dim i As Int16

        If mdsDevice_ICA_WU.Tables(0).Rows.Count > 0 Then

            If iVal = -1 Then
                For i = 0 To mdsDevice_ICA_WU.Tables(0).Rows.Count - 1
                    If CBool(mdsDevice_ICA_WU.Tables(0).Rows(i)("Is_Used")) Then
                        Exit For
                    End If
                Next
                iVal = IIf(i >= mdsDevice_ICA_WU.Tables(0).Rows.Count, 0, i)
            End If

            If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                If mdsDevice_ICA_WU.Tables(0).Rows(iVal)("acnt_type") = "Custom" OrElse mdsDevice_ICA_WU.Tables(0).Rows(iVal)("acnt_type") = "NEC" Then
                    g3.Enabled = True
                    g4.Enabled = True
                Else
                    g3.Enabled = False
                    g4.Enabled = False
                End If
            Else
                g3.Enabled = False
                g4.Enabled = False
            End If


            Dim mdr As DataRow = mdsDevice_ICA_WU.Tables(0).Rows(iVal)

            g3.TextMatrix(2, 1) = ""
            g3.TextMatrix(3, 1) = ""
            g3.TextMatrix(4, 1) = ""
            g3.TextMatrix(5, 1) = ""

            If Not IsDBNull(mdr("Wakeup")) Then
                ' Stored text is trimmed for display only. g3_AfterEdit writes the cell text back
                ' as it stands.
                g3.TextMatrix(2, 1) = mdr("Wakeup").ToString().Trim()
            End If

            If Not IsDBNull(mdr("SetWU")) Then
                g3.TextMatrix(3, 1) = mdr("SetWU").ToString().Trim()
            End If

            If Not IsDBNull(mdr("AnsweredWU")) Then
                g3.TextMatrix(4, 1) = mdr("AnsweredWU").ToString().Trim()
            End If

            If Not IsDBNull(mdr("NoAnsweredWU")) Then
                g3.TextMatrix(5, 1) = mdr("NoAnsweredWU").ToString().Trim()
            End If

            g4.TextMatrix(2, 1) = mdr("Beg_Room").ToString()
            g4.TextMatrix(2, 2) = mdr("End_Room").ToString()
            g4.TextMatrix(3, 1) = mdr("Beg_Date").ToString()
            g4.TextMatrix(3, 2) = mdr("End_Date").ToString()
            g4.TextMatrix(4, 1) = mdr("Beg_Time").ToString()
            g4.TextMatrix(4, 2) = mdr("End_Time").ToString()
            g4.TextMatrix(5, 1) = mdr("Beg_Time_WU").ToString()
            g4.TextMatrix(5, 2) = mdr("End_Time_WU").ToString()

        End If

    End Sub

    ''' <summary>
    ''' Copies the form's port, serial and posting-code choices into their rows, commits pending
    ''' edits, then writes all five DataSets. Every table write is tried, and any failures are
    ''' thrown together as one ApplicationException for the caller to show.
    ''' </summary>
    Private Sub sbSaveData()
        Dim i As Integer

        With mdsDevicePA.Tables(0)
            'Delete anything resembling current assignments if applicable
            For i = 0 To .Rows.Count - 1
                If .Rows(i)("Description") = csPortDesc Then
                    .Rows(i)("Description") = ""
                End If

                If .Rows(i)("PortNum") = Val(cboPort.Text) Then
                    .Rows(i)("Description") = csPortDesc
                End If
            Next
        End With

        With mdsDevices.Tables(0)

            ' Only the first row for this interface is updated; Exit For stops the scan there.
            For i = 0 To mdsDevices.Tables(0).Rows.Count - 1
                If .Rows(i)("DEVID") = csIntNum Then
                    .Rows(i)("port") = cboPort.Text
                    .Rows(i)("baud") = cboBaud.Text
                    .Rows(i)("parity") = cboParity.Text
                    .Rows(i)("data_bit") = cboData.Text
                    .Rows(i)("stop_bit") = cboStop.Text
                    .Rows(i)("DTREnable") = chkDTREnable.Checked
                    .Rows(i)("RTSEnable") = chkRTSEnable.Checked
                    .Rows(i)("HandShake") = cboHandShake.SelectedIndex
                    Exit For
                End If
            Next

        End With

        ' An exception here stops the remaining assignments and is not reported, but the table
        ' writes below still run.
        Try
            With mdsDeviceIPC.Tables(0)
                For i = 0 To .Rows.Count - 1
                    If .Rows(i)("INTID") = csIntNum Then
                        .Rows(i)("directory_assistance") = cboDirAss.SelectedValue
                        .Rows(i)("credit_card") = cboCC.SelectedValue
                        .Rows(i)("local") = cboLoc.SelectedValue
                        .Rows(i)("long_distance") = cboLngDis.SelectedValue
                        .Rows(i)("toll_free") = cboTolFre.SelectedValue
                        .Rows(i)("international") = cboInt.SelectedValue
                        .Rows(i)("calls_900") = cbo900.SelectedValue
                        .Rows(i)("admin") = cboAdmCal.SelectedValue
                        .Rows(i)("lost") = cboLosCal.SelectedValue
                        .Rows(i)("admin_house") = cboAdmHouse.SelectedValue
                        .Rows(i)("lost_house") = cboLostHouse.SelectedValue
                        Exit For
                    End If
                Next
            End With
        Catch
        End Try

        ' Commits any edit still pending in the binding manager for each table, so the writes
        ' below include it.
        BindingContext(mdsDevice_ICA, "DeviceInterface_ICA").EndCurrentEdit()
        BindingContext(mdsDevice_ICA_WU, "DeviceInterface_ICA_WU").EndCurrentEdit()


        BindingContext(mdsDevices, "DeviceInterfaces").EndCurrentEdit()
        BindingContext(mdsDevicePA, "DevicePortAssignment").EndCurrentEdit()
        BindingContext(mdsDeviceIPC, "DeviceInterfacePostingCodes").EndCurrentEdit()

        ' Each table is written in its own Try, so one failed update does not stop the others.
        ' Failures are collected and raised together once every table has been tried.
        Dim sErr As String = ""
        Try
            ' Each write sits in its own Try, so one failure does not stop the other tables from
            ' being written.
            Globals.Tables.Update(mdsDevice_ICA, "DeviceInterface_ICA")
        Catch ex As Exception
            sErr &= ex.Message & vbCrLf
        End Try
        Try
            Globals.Tables.Update(mdsDevice_ICA_WU, "DeviceInterface_ICA_WU")
        Catch ex As Exception
            sErr &= ex.Message & vbCrLf
        End Try
        Try
            Globals.Tables.Update(mdsDevices, "DeviceInterfaces")
        Catch ex As Exception
            sErr &= ex.Message & vbCrLf
        End Try
        Try
            Globals.Tables.Update(mdsDevicePA, "DevicePortAssignment")
        Catch ex As Exception
            sErr &= ex.Message & vbCrLf
        End Try
        Try
            Globals.Tables.Update(mdsDeviceIPC, "DeviceInterfacePostingCodes")
        Catch ex As Exception
            sErr &= ex.Message & vbCrLf
        End Try
        If sErr <> "" Then
            Throw New ApplicationException(sErr)
        End If


    End Sub

    ''' <summary>
    ''' Refills both sets of grids for the newly selected format, but not while Load is filling the
    ''' form.
    ''' </summary>
    Private Sub lstAccType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAccType.SelectedIndexChanged
        If bFormLoaded Then
            Call sbFillScreen(lstAccType.SelectedIndex)
            Call sbFillScreenWU(lstAccType.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Keeps exactly one format marked used. It unticks every item and clears Is_Used in both
    ''' tables, then ticks and flags only the clicked one. bFormLoaded is cleared during this,
    ''' because SetItemChecked raises ItemCheck again and the inner calls must do nothing. Forcing
    ''' NewValue to Checked means clicking the ticked item cannot untick it.
    ''' </summary>
    Private Sub lstAccType_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles lstAccType.ItemCheck
        If bFormLoaded Then
            bFormLoaded = False
            Dim i As Short
            For i = 0 To lstAccType.Items.Count - 1
                lstAccType.SetItemChecked(i, False)
                ' Indexes both tables by list position, so it needs as many rows in each as there
                ' are list items.
                mdsDevice_ICA.Tables(0).Rows(i)("Is_Used") = False
                mdsDevice_ICA_WU.Tables(0).Rows(i)("Is_Used") = False
            Next

            lstAccType.SetItemChecked(e.Index, True)
            e.NewValue = CheckState.Checked
            mdsDevice_ICA.Tables(0).Rows(e.Index)("Is_Used") = True
            mdsDevice_ICA_WU.Tables(0).Rows(e.Index)("Is_Used") = True
            bFormLoaded = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the verification cells back to the selected format row. Blank cells are skipped, so
    ''' clearing a cell keeps the stored value. Positions go through Val: "12" stores 12, and "x"
    ''' stores 0.
    ''' </summary>
    Private Sub g1_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g1.AfterEdit
        If lstAccType.SelectedIndex < 0 Then Exit Sub
        Dim mdr As DataRow = mdsDevice_ICA.Tables(0).Rows(lstAccType.SelectedIndex)

        If g1.TextMatrix(2, 0) <> "" Then
            mdr("VER_c1") = g1.TextMatrix(2, 0)
        End If

        If g1.TextMatrix(2, 1) <> "" Then
            mdr("VER_p1") = Val(g1.TextMatrix(2, 1))
        End If

        If g1.TextMatrix(3, 0) <> "" Then
            mdr("VER_c2") = g1.TextMatrix(3, 0)
        End If

        If g1.TextMatrix(3, 1) <> "" Then
            mdr("VER_p2") = Val(g1.TextMatrix(3, 1))
        End If

        If g1.TextMatrix(4, 0) <> "" Then
            mdr("VER_c3") = g1.TextMatrix(4, 0)
        End If

        If g1.TextMatrix(4, 1) <> "" Then
            mdr("VER_p3") = Val(g1.TextMatrix(4, 1))
        End If

        If g1.TextMatrix(5, 0) <> "" Then
            mdr("VER_c4") = g1.TextMatrix(5, 0)
        End If

        If g1.TextMatrix(5, 1) <> "" Then
            mdr("VER_p4") = Val(g1.TextMatrix(5, 1))
        End If

    End Sub

    ''' <summary>
    ''' Unlike g1, every cell is written. A blank cell gives Val("") = 0, so clearing a position
    ''' stores 0.
    ''' </summary>
    Private Sub g2_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g2.AfterEdit
        If lstAccType.SelectedIndex < 0 Then Exit Sub
        Dim mdr As DataRow = mdsDevice_ICA.Tables(0).Rows(lstAccType.SelectedIndex)

        mdr("beg_seq") = Val(g2.TextMatrix(2, 1))
        mdr("end_seq") = Val(g2.TextMatrix(2, 2))
        mdr("beg_date") = Val(g2.TextMatrix(3, 1))
        mdr("end_date") = Val(g2.TextMatrix(3, 2))
        mdr("beg_time") = Val(g2.TextMatrix(4, 1))
        mdr("end_time") = Val(g2.TextMatrix(4, 2))
        mdr("beg_room") = Val(g2.TextMatrix(5, 1))
        mdr("end_room") = Val(g2.TextMatrix(5, 2))
        mdr("beg_phone") = Val(g2.TextMatrix(6, 1))
        mdr("end_phone") = Val(g2.TextMatrix(6, 2))
        mdr("beg_dur") = Val(g2.TextMatrix(7, 1))
        mdr("end_dur") = Val(g2.TextMatrix(7, 2))
        mdr("beg_dur_start") = Val(g2.TextMatrix(8, 1))
        mdr("end_dur_start") = Val(g2.TextMatrix(8, 2))
        mdr("beg_dur_end") = Val(g2.TextMatrix(9, 1))
        mdr("end_dur_end") = Val(g2.TextMatrix(9, 2))
    End Sub

    ''' <summary>
    ''' Writes the wakeup option texts back as typed; blank cells leave the stored text unchanged.
    ''' </summary>
    Private Sub g3_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g3.AfterEdit
        If lstAccType.SelectedIndex < 0 Then Exit Sub
        Dim mdr As DataRow = mdsDevice_ICA_WU.Tables(0).Rows(lstAccType.SelectedIndex)

        If g3.TextMatrix(2, 1) <> "" Then
            mdr("Wakeup") = g3.TextMatrix(2, 1)
        End If

        If g3.TextMatrix(3, 1) <> "" Then
            mdr("SetWU") = g3.TextMatrix(3, 1)
        End If

        If g3.TextMatrix(4, 1) <> "" Then
            mdr("AnsweredWU") = g3.TextMatrix(4, 1)
        End If

        If g3.TextMatrix(5, 1) <> "" Then
            mdr("NoAnsweredWU") = g3.TextMatrix(5, 1)
        End If

    End Sub

    ''' <summary>
    ''' Every wakeup position is written, with blanks stored as 0 through Val.
    ''' </summary>
    Private Sub g4_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g4.AfterEdit

        If lstAccType.SelectedIndex < 0 Then Exit Sub
        Dim mdr As DataRow = mdsDevice_ICA_WU.Tables(0).Rows(lstAccType.SelectedIndex)

        mdr("Beg_Room") = Val(g4.TextMatrix(2, 1))
        mdr("End_Room") = Val(g4.TextMatrix(2, 2))
        mdr("Beg_Date") = Val(g4.TextMatrix(3, 1))
        mdr("End_Date") = Val(g4.TextMatrix(3, 2))
        mdr("Beg_Time") = Val(g4.TextMatrix(4, 1))
        mdr("End_Time") = Val(g4.TextMatrix(4, 2))
        mdr("Beg_Time_WU") = Val(g4.TextMatrix(5, 1))
        mdr("End_Time_WU") = Val(g4.TextMatrix(5, 2))
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the monitor closes, so the packet text copied afterwards is whatever
    ''' the monitor showed last.
    ''' </summary>
    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        frmMon.LogFileName = Globals.DeviceServer.LogFilePath(csDevType, False)
        frmMon.ShowDialog(Me)

        lblPacket.Text = frmMon.lblPacket.Text
    End Sub

    ''' <summary>
    ''' The device server is told to reload the settings only after sbSaveData succeeds. On any save
    ''' error the message is shown and nothing is sent.
    ''' </summary>
    Private Sub pbUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.Click
        Try
            Call sbSaveData()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        Globals.DeviceServer.sbSend(enFNCodesToSRV.ICA_UPDATE, csDevType)
    End Sub

    Private Sub pbMonitor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_G")
    End Sub

    Private Sub pbUpdate_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_C")
    End Sub

    Private Sub pbUpdate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_G")
    End Sub

    ''' <summary>
    ''' Adds a new format named by the user, using the values now on screen as its starting
    ''' settings. The name check ignores case, so "custom" counts as a copy of "Custom". The list
    ''' item and both table rows are all appended at the end, so they share the new last index.
    ''' </summary>
    Private Sub pbAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAdd.Click
        Dim sAcntName As String
        Dim i As Int16
        sAcntName = InputBox(m_sMsg_33_Enter_the_name_of_the_new_format, m_sMsg_10_Add_Format)

        If sAcntName <> "" Then
            For i = 0 To lstAccType.Items.Count - 1
                If sAcntName = lstAccType.Items(i) Then
                    MsgBox(m_sMsg_27_That_format_already_exists, MsgBoxStyle.Information, m_sMsg_13_Invalid_entry)
                    Exit Sub
                End If
            Next

            lstAccType.Items.Add(sAcntName, False)

            Dim mdrICA As DataRow = mdsDevice_ICA.Tables(0).NewRow
            mdrICA("DEVID") = Val(csIntNum)
            mdrICA("acnt_type") = sAcntName
            mdrICA("is_used") = False
            mdrICA("ResponseCode") = txtResCode.Text
            mdrICA("postNC") = cbNoCharge.Checked
            mdrICA("VER_c1") = g1.TextMatrix(2, 0)
            ' A blank position is stored as DBNull, not 0, so sbFillScreen shows it blank again.
            mdrICA("VER_p1") = IIf(g1.TextMatrix(2, 1) = "", DBNull.Value, Val(g1.TextMatrix(2, 1)))
            mdrICA("VER_c2") = g1.TextMatrix(3, 0)
            mdrICA("VER_p2") = IIf(g1.TextMatrix(3, 1) = "", DBNull.Value, Val(g1.TextMatrix(3, 1)))
            mdrICA("VER_c3") = g1.TextMatrix(4, 0)
            mdrICA("VER_p3") = IIf(g1.TextMatrix(4, 1) = "", DBNull.Value, Val(g1.TextMatrix(4, 1)))
            mdrICA("VER_c4") = g1.TextMatrix(5, 0)
            mdrICA("VER_p4") = IIf(g1.TextMatrix(5, 1) = "", DBNull.Value, Val(g1.TextMatrix(5, 1)))
            mdrICA("beg_seq") = Val(g2.TextMatrix(2, 1))
            mdrICA("end_seq") = Val(g2.TextMatrix(2, 2))
            mdrICA("beg_date") = Val(g2.TextMatrix(3, 1))
            mdrICA("end_date") = Val(g2.TextMatrix(3, 2))
            mdrICA("beg_time") = Val(g2.TextMatrix(4, 1))
            mdrICA("end_time") = Val(g2.TextMatrix(4, 2))
            mdrICA("beg_room") = Val(g2.TextMatrix(5, 1))
            mdrICA("end_room") = Val(g2.TextMatrix(5, 2))
            mdrICA("beg_phone") = Val(g2.TextMatrix(6, 1))
            mdrICA("end_phone") = Val(g2.TextMatrix(6, 2))
            mdrICA("beg_dur") = Val(g2.TextMatrix(7, 1))
            mdrICA("end_dur") = Val(g2.TextMatrix(7, 2))
            mdrICA("beg_dur_start") = Val(g2.TextMatrix(8, 1))
            mdrICA("end_dur_start") = Val(g2.TextMatrix(8, 2))
            mdrICA("beg_dur_end") = Val(g2.TextMatrix(9, 1))
            mdrICA("end_dur_end") = Val(g2.TextMatrix(9, 2))
            mdsDevice_ICA.Tables(0).Rows.Add(mdrICA)

            Dim mdrICAWU As DataRow = mdsDevice_ICA_WU.Tables(0).NewRow
            mdrICAWU("DEVID") = Val(csIntNum)
            mdrICAWU("Acnt_Type") = sAcntName
            mdrICAWU("Is_Used") = False
            mdrICAWU("Beg_Room") = Val(g4.TextMatrix(2, 1))
            mdrICAWU("End_Room") = Val(g4.TextMatrix(2, 2))
            mdrICAWU("Beg_Date") = Val(g4.TextMatrix(3, 1))
            mdrICAWU("End_Date") = Val(g4.TextMatrix(3, 2))
            mdrICAWU("Beg_Time") = Val(g4.TextMatrix(4, 1))
            mdrICAWU("End_Time") = Val(g4.TextMatrix(4, 2))
            mdrICAWU("Beg_Time_WU") = Val(g4.TextMatrix(5, 1))
            mdrICAWU("End_Time_WU") = Val(g4.TextMatrix(5, 2))
            mdrICAWU("Wakeup") = g3.TextMatrix(2, 1)
            mdrICAWU("SetWU") = g3.TextMatrix(3, 1)
            mdrICAWU("AnsweredWU") = g3.TextMatrix(4, 1)
            mdrICAWU("NoAnsweredWU") = g3.TextMatrix(5, 1)
            mdsDevice_ICA_WU.Tables(0).Rows.Add(mdrICAWU)

            ' Selecting the new item raises SelectedIndexChanged. That refills the screen and, for
            ' names other than Custom or NEC, disables the grids, so the block below re-enables
            ' them for EmployeeID 1.
            lstAccType.SetSelected(mdsDevice_ICA.Tables(0).Rows.Count - 1, True)
            If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                GroupBox3.Enabled = True
                g1.Enabled = True
                g2.Enabled = True
                g3.Enabled = True
                g4.Enabled = True
            End If
        End If

    End Sub

    Private Sub pbAdd_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAdd.MouseEnter
        pbAdd.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_C")
    End Sub

    Private Sub pbAdd_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAdd.MouseLeave
        pbAdd.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_G")
    End Sub

    ''' <summary>
    ''' Deletes the selected format from both tables and the list. The Custom format is protected,
    ''' matched without regard to case.
    ''' </summary>
    Private Sub pbDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDel.Click
        Dim sAcntName As String
        Dim Indx As Integer

        Indx = lstAccType.SelectedIndex
        If Indx < 0 Then
            Exit Sub
        End If
        sAcntName = mdsDevice_ICA.Tables(0).Rows(Indx)("acnt_type")
        If sAcntName = "Custom" Then
            MsgBox(m_sMsg_35_You_Cannot_delete_the_Custom_format, MsgBoxStyle.Information, m_sMsg_16_Invalid_Function)
            Exit Sub
        End If
        If MsgBox(m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo, MsgBoxStyle.YesNo, m_sMsg_13_Delete_Format) = MsgBoxResult.Yes Then
            ' The same index is deleted in both tables and the list to keep them aligned. The
            ' deletes are written at once, so the table rows keep matching the list items.
            mdsDevice_ICA.Tables(0).Rows(Indx).Delete()
            mdsDevice_ICA_WU.Tables(0).Rows(Indx).Delete()
            Globals.Tables.Update(mdsDevice_ICA, "DeviceInterface_ICA")
            Globals.Tables.Update(mdsDevice_ICA_WU, "DeviceInterface_ICA_WU")
            lstAccType.Items.RemoveAt(Indx)
        End If
    End Sub

    Private Sub pbSetup_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSetup.MouseEnter
        pbSetup.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSetup_C")
    End Sub

    Private Sub pbSetup_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSetup.MouseLeave
        pbSetup.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSetup_G")
    End Sub

    Private Sub pbDel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDel.MouseEnter
        pbDel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbDel_C")
    End Sub

    Private Sub pbDel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDel.MouseLeave
        pbDel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbDel_G")
    End Sub

    Private Sub pbSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub

    ''' <summary>
    ''' Stores the response code in the selected format row. This needs a selected item; with
    ''' SelectedIndex -1, Rows(-1) throws.
    ''' </summary>
    Private Sub txtResCode_Validated(sender As Object, e As EventArgs) Handles txtResCode.Validated
        mdsDevice_ICA.Tables(0).Rows(lstAccType.SelectedIndex)("ResponseCode") = txtResCode.Text
    End Sub

    Private Sub pbSetup_Click(sender As System.Object, e As System.EventArgs) Handles pbSetup.Click
        ' Using disposes the setup dialog once it closes.
        Using mFrm As New frmSetIntAccICA_Setup
            mFrm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Refills the screen from the table after the save attempt, even if saving failed, so the
    ''' screen reflects the rows as they now stand.
    ''' </summary>
    Private Sub pbSave_Click(sender As System.Object, e As System.EventArgs) Handles pbSave.Click
        Try
            Call sbSaveData()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
        Call sbFillScreen(lstAccType.SelectedIndex)
    End Sub

    Private Sub cbNoCharge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNoCharge.Click
        ' Like the response code, this writes straight into the selected row and needs a selected
        ' format.
        mdsDevice_ICA.Tables(0).Rows(lstAccType.SelectedIndex)("postNC") = cbNoCharge.Checked
    End Sub

    ''' <summary>
    ''' The duration format must be as long as the Duration field in g2 (row 7), from start through
    ''' end inclusive, and at most 10 characters. Example: start 20, end 24 needs 5 characters, such
    ''' as "hh:mm". When either check fails, a message is shown and the stored format is left
    ''' unchanged.
    ''' </summary>
    Private Sub txtDurFmt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDurFmt.Leave
        If CInt(Val(g2.TextMatrix(7, 2)) - Val(g2.TextMatrix(7, 1))) + 1 <> txtDurFmt.Text.Length Then
            MsgBox(m_sMsg_48_The_format_does_not_match_the_the_durat, MsgBoxStyle.Exclamation, m_sMsg_23_Fix_the_Duration_format)
            Exit Sub
        End If

        If txtDurFmt.Text.Length > 10 Then
            MsgBox(m_sMsg_46_The_format_cannot_be_bigger_than_10_cha, MsgBoxStyle.Information, m_sMsg_16_Format_is_to_big)
            Exit Sub
        End If
        mdsDevice_ICA.Tables(0).Rows(lstAccType.SelectedIndex)("dur_fmt") = txtDurFmt.Text

    End Sub

    Private Sub pbView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbView.Click
        ' Shows the letters allowed in a duration format, with examples; it reads and changes
        ' nothing.
        MsgBox(m_sMsg_9_H_hours & vbCrLf & m_sMsg_11_M_minutes & vbCrLf & m_sMsg_11_S_seconds & vbCrLf & vbCrLf & m_sMsg_8_Examples & ":" & vbCrLf & "      " & m_sMsg_30_LC_hhmm_hours_and_minutes_only & vbCrLf & "      " & m_sMsg_32_LC_mmss_minutes_and_seconds_only & vbCrLf & "      " & m_sMsg_44_LC_mmss_minutes_and_seconds_without_s & vbCrLf & "      " & m_sMsg_37_LC_hhmmss_hours_minutes_and_second & vbCrLf & "      " & m_sMsg_32_LC_mmmm_4_places_for_minutes_only, MsgBoxStyle.Information, m_sMsg_16_Duration_Formats)
    End Sub

    ''' <summary>
    ''' Default English texts for grid headers and message boxes. They are public fields, readable
    ''' and assignable from outside the form.
    ''' </summary>
    Public m_sMsg_9_Character As String = "Character"
    Public m_sMsg_8_Position As String = "Position"

    Public m_sMsg_5_Start As String = "Start"
    Public m_sMsg_3_End As String = "End"

    Public m_sMsg_3_Seq As String = "Seq"
    Public m_sMsg_4_Date As String = "Date"
    Public m_sMsg_4_Time As String = "Time"
    Public m_sMsg_6_Room_N As String = "Room #"
    Public m_sMsg_5_Phone As String = "Phone"
    Public m_sMsg_8_Duration As String = "Duration"
    Public m_sMsg_9_Start_DT As String = "Start D/T"
    Public m_sMsg_7_End_DT As String = "End D/T"

    Public m_sMsg_12_Verification As String = "Verification"
    Public m_sMsg_6_Option As String = "Option"
    Public m_sMsg_11_Description As String = "Description"

    Public m_sMsg_6_Wakeup As String = "Wakeup"
    Public m_sMsg_3_Set As String = "Set"
    Public m_sMsg_8_Answered As String = "Answered"
    Public m_sMsg_11_No_Answered As String = "No Answered"

    Public m_sMsg_7_Time_WU As String = "Time WU"

    ''' <summary>
    ''' Prompts and messages used by the add, delete and duration-format handlers.
    ''' </summary>
    Public m_sMsg_33_Enter_the_name_of_the_new_format As String = "Enter the name of the new format."
    Public m_sMsg_10_Add_Format As String = "Add Format"
    Public m_sMsg_27_That_format_already_exists As String = "That format already exists!"
    Public m_sMsg_13_Invalid_entry As String = "Invalid entry"
    Public m_sMsg_35_You_Cannot_delete_the_Custom_format As String = "You Cannot delete the Custom format"
    Public m_sMsg_16_Invalid_Function As String = "Invalid Function"
    Public m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo As String = "Are you sure you want to delete this format?"
    Public m_sMsg_13_Delete_Format As String = "Delete Format"
    Public m_sMsg_48_The_format_does_not_match_the_the_durat As String = "The format does not match the the duration field"
    Public m_sMsg_23_Fix_the_Duration_format As String = "Fix the Duration format"
    Public m_sMsg_46_The_format_cannot_be_bigger_than_10_cha As String = "The format cannot be bigger than 10 characters"
    Public m_sMsg_16_Format_is_to_big As String = "Format is to big"
    Public m_sMsg_16_Duration_Formats As String = "Duration Formats"
    Public m_sMsg_9_H_hours As String = "H - hours"
    Public m_sMsg_11_M_minutes As String = "M - minutes"
    Public m_sMsg_11_S_seconds As String = "S - seconds"
    Public m_sMsg_8_Examples As String = "Examples"
    Public m_sMsg_30_LC_hhmm_hours_and_minutes_only As String = "hh:mm - hours and minutes only"
    Public m_sMsg_32_LC_mmss_minutes_and_seconds_only As String = "mm:ss - minutes and seconds only"
    Public m_sMsg_44_LC_mmss_minutes_and_seconds_without_s As String = "mmss = minutes and seconds without separator"
    Public m_sMsg_37_LC_hhmmss_hours_minutes_and_second As String = "hh:mm:ss - hours, minutes and seconds"
    Public m_sMsg_32_LC_mmmm_4_places_for_minutes_only As String = "mmmm - 4 places for minutes only"
End Class
