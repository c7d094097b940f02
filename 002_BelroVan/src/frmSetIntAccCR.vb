' Edits the settings of one reservation interface, picked in lstAccType: posting-code defaults,
' hotel ID, IP port, serial port settings and two room-type lookup grids. On load the form reads
' the port-assignment and CR tables, lists the account types the license allows, and builds the
' grids. sbFillScreen then reloads mdtDeviceIPC and mdtDevices for the chosen entry and sets
' sPortDesc, sDevType and sIntNum, which the save, monitor and restart code all depend on.
' sbSaveData copies the controls and grids back into the shared DataTables and writes all six
' tables; it runs on Save, on Update (before a device restart) and when the form closes. Option
' Compare Text makes the string comparisons here, such as matching Description values, ignore
' case.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility

Partial Public Class frmSetIntAccCR

#Region " Global Level Variables "
    ''' <summary>
    ''' Header captions for the grids and the message-box title; as public fields they can be
    ''' reassigned from outside before SetupLookup reads them.
    ''' </summary>
    Public m_sMsg_0x0005499d_Room As String = "Room"
    Public m_sMsg_0xe4e6d0df_BelroVan As String = "BelroVan"
    Public m_sMsg_0x00053e65_Type As String = "Type"
    Public m_sMsg_0x37af0f74_Qualifier As String = "Qualifier"
    Public m_sMsg_0x99f53e31_Room_Type As String = "Room Type"
    Public m_sMsg_0x047b8394_Amount As String = "Amount"

    ''' <summary>
    ''' A single monitor dialog is created with the form and reused by every pbMonitor_Click.
    ''' </summary>
    Dim frmMon As New frmSetIntAccMon
    ''' <summary>
    ''' Replaced by sbFillScreen whenever the account type changes; row 0 of mdtDevices supplies the
    ''' port description, device type and DevID that the rest of the form uses.
    ''' </summary>
    Dim mdtDeviceIPC As New DataTable
    Dim mdtDevices As New DataTable

    ''' <summary>
    ''' Loaded once in Load with an empty filter and kept for the life of the form; LUTa feeds grid
    ''' g3 and LUTt feeds grid g2, and both are keyed by AcntType equal to the interface number.
    ''' </summary>
    Dim mdtDevicePA As New DataTable
    Dim mdtDevice_CR As New DataTable
    Dim mdtDevice_CR_LUTt As New DataTable
    Dim mdtDevice_CR_LUTa As New DataTable

    Dim marrTypes As ArrayList
    Dim marrPrtCodes As ArrayList

    ''' <summary>
    ''' Combo data sources built in SetupBindings; marrRoomType also supplies the ID-to-name map
    ''' that sbFillF attaches to the grids.
    ''' </summary>
    Dim marrMktSeg As ArrayList
    Dim marrRefMet As ArrayList
    Dim marrRoomType As ArrayList
    Dim marrDefCityLgr As ArrayList
    Dim marrDefReason As ArrayList

    ''' <summary>
    ''' Load sets SelectedIndex before this flag is True, so the SelectedIndexChanged handler
    ''' ignores those changes and Load calls sbFillScreen itself.
    ''' </summary>
    Dim bFormLoaded As Boolean = False
    ''' <summary>
    ''' Set by sbFillScreen from mdtDevices row 0; sIntNum holds DevID as text and goes through CInt
    ''' wherever it is compared with integer columns.
    ''' </summary>
    Dim sPortDesc As String
    Dim sDevType As String
    Dim sIntNum As String
    ''' <summary>
    ''' Set by sbSaveData when any table write throws, so pbUpdate_Click can skip the device
    ''' restart.
    ''' </summary>
    Dim mbSaveFailed As Boolean = False
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        'Dictionary Translations
        Business.Globals.Translate.TranslateForm(CType(Me, Form))

    End Sub

    ''' <summary>
    ''' Resets both grids to captions only: g2 keeps two caption rows (row 0 Room/Room/BelroVan, row
    ''' 1 Type/Qualifier/Room Type), so its data starts at row 2, while g3 keeps one caption row and
    ''' its data starts at row 1. The loops in sbSaveData start at these same rows.
    ''' </summary>
    Public Sub SetupLookup()

        g2.Clear()
        g2.Rows.Count = 2
        g2.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        g2.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        g2.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        g2.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        g2.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        g2.Cols(2).TextAlign = TextAlignEnum.LeftCenter
        g2.Cols(0).Width = 113
        g2.Cols(1).Width = 113
        g2.Cols(2).Width = 113
        g2(0, 0) = m_sMsg_0x0005499d_Room
        g2(0, 1) = m_sMsg_0x0005499d_Room
        g2(0, 2) = m_sMsg_0xe4e6d0df_BelroVan

        g2(1, 0) = m_sMsg_0x00053e65_Type
        g2(1, 1) = m_sMsg_0x37af0f74_Qualifier
        g2(1, 2) = m_sMsg_0x99f53e31_Room_Type

        g3.Clear()
        g3.Rows.Count = 1
        PaintGrid(g3, 0, 0, 0, g3.Cols.Count - 1, -1, -1, -1, -1)
        g3.Cols(0).Width = 100
        g3.Cols(1).Width = 100
        g3.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        g3.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        g3.Cols(0).TextAlign = TextAlignEnum.RightCenter
        g3.Cols(1).TextAlign = TextAlignEnum.RightCenter
        g3(0, 0) = m_sMsg_0x0005499d_Room
        g3(0, 1) = m_sMsg_0x047b8394_Amount

    End Sub

    ''' <summary>
    ''' Every close saves, so whatever was last edited is written to the tables without a prompt;
    ''' any failure appears only in the message box.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        sbSaveData()
        MyBase.OnClosed(e)
    End Sub

    '-----------------------------------------------------------------------------------------------------
    ' Description: This subroutine is used to save all data on current screen to the database table
    '-----------------------------------------------------------------------------------------------------
    Private Sub sbSaveData()

        Dim i As Integer
        Dim drowNew As DataRow

        'CRS
        If sPortDesc = VM_App.sCR1 Then
            With mdtDevicePA
                ' Both tests run on the same row: a port that held this description is cleared,
                ' and the port chosen in cboPort receives it. Example: the description sits on
                ' port 2 and cboPort shows "3"; row 2 becomes "" and row 3, where Val("3") = 3,
                ' gets the description.
                For i = 0 To .Rows.Count - 1
                    If .Rows(i).Item("Description") = sPortDesc Then .Rows(i).Item("Description") = ""
                    If .Rows(i).Item("PortNum") = Val(cboPort.Text) Then .Rows(i)("Description") = sPortDesc

                Next i
            End With

            With mdtDevices
                For i = 0 To .Rows.Count - 1
                    ' Only the first row with a matching DEVID is updated, and a value that fails
                    ' to convert silently leaves the remaining fields of that row unchanged.
                    If .Rows(i).Item("DEVID") = sIntNum Then
                        Try
                            .Rows(i).Item("port") = cboPort.Text
                            .Rows(i).Item("baud") = cboBaud.Text
                            .Rows(i).Item("parity") = cboParity.Text
                            .Rows(i).Item("data_bit") = cboData.Text
                            .Rows(i).Item("stop_bit") = cboStop.Text
                        Catch
                        End Try
                        Exit For
                    End If
                Next i
            End With
        End If

        With mdtDeviceIPC
            For i = 0 To .Rows.Count - 1
                If .Rows(i).Item("INTID") = sIntNum Then
                    Try
                        ' A combo with no selection is stored as -1; IIf evaluates both of its
                        ' arguments before choosing one.
                        .Rows(i).Item("market_segment") = IIf(cboMktSeg.SelectedValue Is Nothing, -1, cboMktSeg.SelectedValue)
                        .Rows(i).Item("referal_method") = IIf(cboRefMet.SelectedValue Is Nothing, -1, cboRefMet.SelectedValue)
                        .Rows(i).Item("room_type") = IIf(cboRoomType.SelectedValue Is Nothing, -1, cboRoomType.SelectedValue)
                        .Rows(i).Item("def_city_ledger") = IIf(cboDefCityLgr.SelectedValue Is Nothing, -1, cboDefCityLgr.SelectedValue)
                        .Rows(i).Item("reason_code") = IIf(cboDefReason.SelectedValue Is Nothing, -1, cboDefReason.SelectedValue)
                        .Rows(i).Item("pay_ta") = chkTA.Checked
                    Catch
                    End Try
                    Exit For
                End If
            Next i
        End With

        ' Every matching row gets the hotel ID, but ip_port is written only for interface 15,
        ' which is the only one whose txtIPport2 is filled by sbFillScreen.
        With mdtDevice_CR
            For i = 0 To .Rows.Count - 1
                If .Rows(i).Item("DEVID") = CInt(sIntNum) Then
                    .Rows(i).Item("hotel_id") = txtID.Text
                    Select Case CInt(sIntNum)
                        Case 15
                            .Rows(i).Item("ip_port") = txtIPport2.Text
                    End Select
                End If
            Next i
        End With


        ' Removes the current account's lookup rows before they are rebuilt from the grids. The
        ' loop runs backwards because Delete drops Added rows from the collection outright, and
        ' rows already marked Deleted are skipped because reading their Item throws.
        With mdtDevice_CR_LUTa
            For i = .Rows.Count - 1 To 0 Step -1
                If .Rows(i).RowState <> DataRowState.Deleted AndAlso .Rows(i).Item("AcntType") = CInt(sIntNum) Then
                    .Rows(i).Delete()
                End If
            Next i
        End With
        With mdtDevice_CR_LUTt
            For i = .Rows.Count - 1 To 0 Step -1
                If .Rows(i).RowState <> DataRowState.Deleted AndAlso .Rows(i).Item("AcntType") = CInt(sIntNum) Then
                    .Rows(i).Delete()
                End If
            Next i
        End With

        ' Rebuilds the allocation rows from g3 data rows; a blank room cell, such as the trailing
        ' spare row, is skipped, and text that is not a number becomes 0 through Val.
        For i = 1 To g3.Rows.Count - 1
            If CStr(g3(i, 0)) <> "" Then
                drowNew = mdtDevice_CR_LUTa.NewRow
                drowNew.Item("AcntType") = CInt(sIntNum)
                drowNew.Item("vmRoomTypeID") = Val(g3(i, 0))
                drowNew.Item("allocation") = Val(g3(i, 1))
                mdtDevice_CR_LUTa.Rows.Add(drowNew)
            End If
        Next i
        ' Rebuilds the type/qualifier mapping from g2 starting below its two caption rows; a blank
        ' Room Type cell skips the row.
        For i = 2 To g2.Rows.Count - 1
            If g2(i, 0) <> "" Then
                drowNew = mdtDevice_CR_LUTt.NewRow
                drowNew.Item("AcntType") = CInt(sIntNum)
                drowNew.Item("RoomType") = g2(i, 0)
                drowNew.Item("RoomQual") = g2(i, 1)
                drowNew.Item("vmRoomTypeID") = Val(g2(i, 2))
                mdtDevice_CR_LUTt.Rows.Add(drowNew)
            End If
        Next i


        ' Pending binding edits are committed before any table is written. If one Update throws,
        ' the tables after it are not written and the error is shown.
        mbSaveFailed = False
        Try
            Me.BindingContext(mdtDevice_CR).EndCurrentEdit()
            Me.BindingContext(mdtDevice_CR_LUTa).EndCurrentEdit()
            Me.BindingContext(mdtDevice_CR_LUTt).EndCurrentEdit()
            Me.BindingContext(mdtDevices).EndCurrentEdit()
            Me.BindingContext(mdtDevicePA).EndCurrentEdit()
            Me.BindingContext(mdtDeviceIPC).EndCurrentEdit()

            Globals.Tables.Update(mdtDevice_CR)
            Globals.Tables.Update(mdtDevice_CR_LUTa)
            Globals.Tables.Update(mdtDevice_CR_LUTt)
            Globals.Tables.Update(mdtDevices)
            Globals.Tables.Update(mdtDevicePA)
            Globals.Tables.Update(mdtDeviceIPC)

        Catch ex As Exception
            ' Lets the caller see the failure; tables after the failing one keep their pending
            ' changes in memory.
            mbSaveFailed = True
            MessageBox.Show(ex.Message, m_sMsg_0xe4e6d0df_BelroVan, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmSetIntAccCR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Load starts the form at Top 2000, and every paint puts it back at 0.
        Top = 0
        Static bFirstTime As Boolean

        If bFirstTime = False Then
            bFirstTime = True
        End If
    End Sub

    Private Sub frmSetIntAccCR_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Each activation returns focus to the account-type list.
        lstAccType.Focus()
    End Sub

    Private Sub frmSetIntAccCR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Makes this instance reachable through frmCR for code outside the form.
        frmCR = Me
        Top = 2000
        ' The three group boxes are stacked on the same spot, and their visibility decides which
        ' one the user sees.
        gbCom2.Location = gbCom1.Location
        gbCom3.Location = gbCom1.Location
        mdtDevicePA = Globals.Tables.PortAssignment("")
        mdtDevice_CR = Globals.Tables.DeviceInterface_CR("")
        mdtDevice_CR_LUTa = Globals.Tables.DeviceInterface_CR_LUTa("")
        mdtDevice_CR_LUTt = Globals.Tables.DeviceInterface_CR_LUTt("")

        ' Must follow the load of mdtDevice_CR, since the list is built from its rows.
        SetupClist()
        SetupLookup()

        btnCancel.Visible = False
        Try
            ' The caller's Tag picks the first list entry. If no case matches, SelectedIndex stays
            ' -1, the Items lookup below throws into the empty Catch, and the rest of the setup is
            ' skipped.
            Select Case Tag
                Case VM_App.sCR1
                    lstAccType.SelectedIndex = 0
                Case VM_App.sCR2
                    lstAccType.SelectedIndex = 1
                Case VM_App.sCRW
                    lstAccType.SelectedIndex = 2
                Case VM_App.sCRE
                    lstAccType.SelectedIndex = 3
                Case VM_App.sCRY
                    lstAccType.SelectedIndex = 4
                Case VM_App.sCRT
                    lstAccType.SelectedIndex = 5
                Case VM_App.sCRG
                    lstAccType.SelectedIndex = 7
            End Select

            Select Case lstAccType.Items(lstAccType.SelectedIndex)
                Case "Best Western"
                    gbCom1.Visible = True
                    gbCom2.Visible = False
                    gbCom3.Visible = False
                Case "Hotels.COM"
                    gbCom1.Visible = False
                    gbCom2.Visible = False
                    gbCom3.Visible = True
                Case "Expedia"
                    gbCom1.Visible = False
                    gbCom2.Visible = True
                    gbCom3.Visible = False
                Case "Spirit"
                    gbCom1.Visible = False
                    gbCom2.Visible = True
                    gbCom3.Visible = False
            End Select

            ' The first call sets sPortDesc, which SetupBindings needs for its port filter; the
            ' second call runs again once the combos have data sources so their SelectedValue
            ' assignments can take effect.
            sbFillScreen(lstAccType.SelectedIndex)
            SetupBindings()
            sbFillScreen(lstAccType.SelectedIndex)
            ' Serial settings are shown from the first mdtDevices row, which sbFillScreen has just
            ' loaded.
            cboPort.Text = mdtDevices.Rows(0)("port")
            cboBaud.Text = mdtDevices.Rows(0)("baud")
            cboParity.Text = mdtDevices.Rows(0)("parity")
            cboData.Text = mdtDevices.Rows(0)("data_bit")
            cboStop.Text = mdtDevices.Rows(0)("stop_bit")

            ' Only employee ID 1 can edit the connection fields and switch account types; for
            ' everyone else they are read-only.
            If VM_EmpLogIn.EmployeeID = 1 Then
                cboPort.Enabled = True
                cboBaud.Enabled = True
                cboParity.Enabled = True
                cboData.Enabled = True
                cboStop.Enabled = True
                txtID.Enabled = True
                txtIPaddress.Enabled = True
                txtIPport.Enabled = True
                txtIPport2.Enabled = True
                lstAccType.Enabled = True
            Else
                cboPort.Enabled = False
                cboBaud.Enabled = False
                cboParity.Enabled = False
                cboData.Enabled = False
                cboStop.Enabled = False
                txtID.Enabled = False
                txtIPaddress.Enabled = False
                txtIPport.Enabled = False
                txtIPport2.Enabled = False
                lstAccType.Enabled = False
            End If
        Catch
        End Try
        ' Set even when the Try block failed, so later list changes still reload the screen.
        bFormLoaded = True

    End Sub

    '-----------------------------------------------------------------------------------------------------
    ' Description: This subroutine is used to build device type array and populate list
    '-----------------------------------------------------------------------------------------------------
    Private Sub SetupClist()
        ' Checks each mdtDevice_CR row's type code against its license flag and adds the acnt_type
        ' text of licensed rows to the list, in table order; a type with no case here is never
        ' listed.
        Dim i As Integer
        Dim bOK As Boolean

        With mdtDevice_CR
            For i = 0 To .Rows.Count - 1
                bOK = False

                Select Case .Rows(i).Item("type")
                    Case "CRW"
                        If LicenseKey.CRWebLink OrElse LicenseKey.CRWebLinkII Then bOK = True
                    Case "CR1"
                        If LicenseKey.CRBestWestern1 Then bOK = True
                    Case "CRE"
                        If LicenseKey.CRExpedia Then bOK = True
                    Case "CRY"
                        If LicenseKey.CRSynXis Then bOK = True
                    Case "CRT"
                        If LicenseKey.CRTravelClick Then bOK = True
                    Case "CRG"
                        If LicenseKey.CRGenaRes Then bOK = True
                    Case "CRI"
                        If LicenseKey.CRInnLink Then bOK = True
                    Case "CRS"
                        If LicenseKey.CRSiteMinder OrElse LicenseKey.CRSiteMinder2 Then bOK = True
                    Case "CRZ"
                        If LicenseKey.CREZ_Yield Then bOK = True
                    Case "CRP"
                        If LicenseKey.CRPegasus Then bOK = True
                    Case "CRM"
                        If LicenseKey.CRMakeRes Then bOK = True
                    Case "CRN"
                        If LicenseKey.CRReservIT Then bOK = True
                    Case "CRV"
                        If LicenseKey.CRBelroVan Then bOK = True
                    Case "CRF"
                        If LicenseKey.CRWindSurfer Then bOK = True
                End Select
                If bOK Then
                    lstAccType.Items.Add(.Rows(i).Item("acnt_type"))
                End If
            Next i
        End With

    End Sub

    Private Sub SetupBindings()

        '-------Setup Port Numbers Combos-------------
        Try
            ' Offers the ports whose Description is empty or already equals this interface's
            ' description, with single quotes doubled so the filter text stays valid, and puts a
            ' "0" entry first. Each combo is built in its own Try, so one failing source does not
            ' stop the others.
            marrPrtCodes = BuildComboArray("DevicePortAssignment", "PortNum", "", "", "", "Description = '' or Description = '" & Replace(sPortDesc, "'", "''") & "'", "", True)
            marrPrtCodes.Insert(0, New ComboArray(Convert.ToString("0")))
            With cboPort
                .DataSource = marrPrtCodes
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With
        Catch
        End Try

        'Combo Boxes

        'Admin - Codes - Market Segments
        Try
            marrMktSeg = BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
            With cboMktSeg
                .DataSource = marrMktSeg
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With

        Catch
        End Try

        'Admin - Codes - Referral Methods
        Try
            marrRefMet = BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
            With cboRefMet
                .DataSource = marrRefMet
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With
        Catch
        End Try

        '-------Setup Reason Combos-------------
        'Admin - Codes - Reason For Stay
        Try
            marrDefReason = BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
            With cboDefReason
                .DataSource = marrDefReason
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With
        Catch
        End Try

        'Admin - Codes - Reservation Room Types
        Try
            marrRoomType = BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
            With cboRoomType
                .DataSource = marrRoomType
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With
        Catch
        End Try

        'Admin - Codes - City Ledger
        Try
            marrDefCityLgr = BuildComboArray("CityLedger", "CLAcct", "CLID", "", "", "", "", True)
            With cboDefCityLgr
                .DataSource = marrDefCityLgr
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With
        Catch
        End Try
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Builds an ID-to-description map from marrRoomType and attaches it to g2 column 2 and g3
    ''' column 0, so those cells display room type names while holding IDs. A duplicate ID makes Add
    ''' throw, and the maps are then left as they were.
    ''' </summary>
    Private Sub sbFillF()

        Dim lst As New System.Collections.Specialized.ListDictionary
        Dim ca As ComboArray

        Try
            For Each ca In marrRoomType
                lst.Add(ca.ID, ca.Description)
            Next
            g2.Cols(2).DataMap = lst
            g3.Cols(0).DataMap = lst
        Catch

        End Try

    End Sub

    'CRS
    Private Sub sbFillScreen(ByVal iVal As Short)
        ' Clears the grids first so that rows from the previously shown account do not remain.
        SetupLookup()
        sbFillF()
        Dim iCount As Integer

        ' An index of -1 is replaced by the first list entry.
        If iVal = -1 Then lstAccType.SelectedIndex = 0

        ' The four named entries reload the interface tables and replace iVal with their row index
        ' in mdtDevice_CR; any other entry keeps the tables from the previous selection and uses
        ' the passed list index.
        Select Case lstAccType.Items(lstAccType.SelectedIndex)
            Case "Best Western"
                iVal = 0

                mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("where INTID = 11")
                mdtDevices = Globals.Tables.DeviceInterfaces("where DEVID = 11")

            Case "Expedia"
                iVal = 3

                mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("where INTID = 15")
                mdtDevices = Globals.Tables.DeviceInterfaces("where DEVID = 15")
            Case "SynXis"
                iVal = 4

                mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("where INTID = 16")
                mdtDevices = Globals.Tables.DeviceInterfaces("where DEVID = 16")

            Case "Pegasus"
                iVal = 5

                mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("where INTID = 17")
                mdtDevices = Globals.Tables.DeviceInterfaces("where DEVID = 17")
        End Select

        ' Expects at least one mdtDevices row; with none, the exception is not caught here.
        sPortDesc = mdtDevices.Rows(0)("Description")
        sDevType = mdtDevices.Rows(0)("Type")
        sIntNum = mdtDevices.Rows(0)("DevID")

        Try
            ' Fills the defaults from the first posting-code row; a value missing from a combo's
            ' list leaves the remaining assignments undone.
            cboMktSeg.SelectedValue = mdtDeviceIPC.Rows(0)("market_segment")
            cboRefMet.SelectedValue = mdtDeviceIPC.Rows(0)("referal_method")
            cboRoomType.SelectedValue = mdtDeviceIPC.Rows(0)("room_type")
            cboDefCityLgr.SelectedValue = mdtDeviceIPC.Rows(0)("def_city_ledger")
            cboDefReason.SelectedValue = mdtDeviceIPC.Rows(0)("reason_code")
            chkTA.Checked = mdtDeviceIPC.Rows(0)("pay_ta")
        Catch
        End Try

        ' GroupBox6 is hidden for row 0 (Best Western) and shown for the others.
        GroupBox6.Visible = IIf(iVal = 0, False, True)

        ' iVal is used as a position in mdtDevice_CR, so it must be below that table's row count.
        txtID.Text = mdtDevice_CR.Rows(iVal)("hotel_id")

        Select Case CInt(sIntNum)
            Case 15
                txtIPport2.Text = mdtDevice_CR.Rows(iVal)("ip_port")
            Case 16
            Case 17
        End Select
        ' Appends this account's live allocation rows to g3 below its caption row.
        With mdtDevice_CR_LUTa
            For iCount = 0 To .Rows.Count - 1
                If .Rows(iCount).RowState <> DataRowState.Deleted AndAlso .Rows(iCount).Item("AcntType") = CInt(sIntNum) Then
                    g3.Rows.Add()
                    g3(g3.Rows.Count - 1, 0) = .Rows(iCount).Item("vmRoomTypeID")
                    g3(g3.Rows.Count - 1, 1) = .Rows(iCount).Item("allocation")
                End If
            Next
        End With

        ' Appends this account's live type/qualifier mappings to g2 below its two caption rows.
        With mdtDevice_CR_LUTt
            For iCount = 0 To .Rows.Count - 1
                If .Rows(iCount).RowState <> DataRowState.Deleted AndAlso .Rows(iCount).Item("AcntType") = CInt(sIntNum) Then
                    g2.Rows.Add()
                    g2(g2.Rows.Count - 1, 0) = .Rows(iCount).Item("RoomType")
                    g2(g2.Rows.Count - 1, 1) = .Rows(iCount).Item("RoomQual")
                    g2(g2.Rows.Count - 1, 2) = .Rows(iCount).Item("vmRoomTypeID")
                End If
            Next
        End With

        ' Adds one blank row to each grid for new entries; the save loops skip it while its key
        ' cell is blank.
        g2.Rows.Count = g2.Rows.Count + 1
        g3.Rows.Count = g3.Rows.Count + 1
    End Sub

    ''' <summary>
    ''' Ignored until Load finishes; afterwards it shows the matching group box and reloads the
    ''' screen for the new entry.
    ''' </summary>
    Private Sub lstAccType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAccType.SelectedIndexChanged
        If bFormLoaded Then
            Select Case lstAccType.Items(lstAccType.SelectedIndex)
                Case "Best Western"
                    gbCom1.Visible = True
                    gbCom2.Visible = False
                    gbCom3.Visible = False
                Case "Hotels.COM"
                    gbCom1.Visible = False
                    gbCom2.Visible = False
                    gbCom3.Visible = True
                Case "Expedia"
                    gbCom1.Visible = False
                    gbCom2.Visible = True
                    gbCom3.Visible = False
                Case "Spirit"
                    gbCom1.Visible = False
                    gbCom2.Visible = True
                    gbCom3.Visible = False
            End Select

            sbFillScreen(lstAccType.SelectedIndex)
        End If
    End Sub

    Private Sub pbMonitor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        ' The log shown is chosen by the device type of the interface currently displayed.
        frmMon.LogFileName = DeviceServer.LogFilePath(sDevType, False)
        frmMon.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Saves first, and asks the device server to restart the interface only when every table write
    ''' succeeded.
    ''' </summary>
    Private Sub pbUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUpdate.Click
        sbSaveData()
        If mbSaveFailed Then Exit Sub
        DeviceServer.sbSend(enFNCodesToSRV.DeviceRestart, sDevType)
    End Sub

    ''' <summary>
    ''' Starting an edit in the last row appends another blank row, so a spare row always stays at
    ''' the bottom, and the room type map is then reattached.
    ''' </summary>
    Private Sub g2_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g2.StartEdit
        If e.Row = g2.Rows.Count - 1 Then
            g2.Rows.Add()
        End If
        sbFillF()
    End Sub

    ''' <summary>
    ''' Same spare-row handling as g2_StartEdit, applied to the allocation grid.
    ''' </summary>
    Private Sub g3_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g3.StartEdit
        If e.Row = g3.Rows.Count - 1 Then
            g3.Rows.Add()
        End If
        sbFillF()
    End Sub

    ''' <summary>
    ''' After saving, the screen is rebuilt from the tables, so the grids show only the rows the
    ''' save kept, plus a fresh blank row.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.Click
        sbSaveData()
        sbFillScreen(lstAccType.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Hover swaps each button between its _C image (pointer over it) and its _G image (pointer
    ''' away).
    ''' </summary>
    Private Sub pbSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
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

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    End Sub
End Class
