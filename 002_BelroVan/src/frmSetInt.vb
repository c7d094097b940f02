' Management screen that lists the property's device and channel interfaces, shows which are
' reachable, and opens the setup form for the one the user picks. Load reads the device-server row
' and system parameter row, then fetches one dataset per licensed feature. It zeroes ports and
' blanks descriptions belonging to unlicensed interfaces and hands those copies to Globals.Tables.
' It builds one list row per visible interface through sbShowSubItems, then starts a worker thread
' that probes each licensed interface and queues colour and status updates back onto the UI thread
' with BeginInvoke. Picking a row stops that worker, opens the matching setup form as an MDI child
' and closes this form, whose Closing handler saves the currency factor and the world-hotels flag.
' Option Compare Text makes every = and Select Case string match in the file case-insensitive,
' including the description and row-name lookups.
Option Compare Text
Option Explicit On

#Region "   IMPORTS"

Imports System.IO
Imports System.Math
Imports System.Threading
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Container
Imports BelroVan.[Shared].Contracts

#End Region

''' <summary>
''' State shared across threads is bStopTest, tStatusThread and the lvDevices rows; the UI thread
''' writes the first and reads the other two, while the status worker does the reverse.
''' </summary>
Public Class frmSetInt

#Region "   CONSTANTS, VARIABLES"

    ''' <summary>
    ''' Shown together with the next message, joined by a space, when anyone other than EmployeeID 1
    ''' opens the CR2 setup form.
    ''' </summary>
    Public m_sMsg_2WayWarning1 As String = "The setups for the Two Way Interface have been configured based on rate plans for each room type that have been approved with your revenue manager. It is important that setups remain in sync with Member Web."
    Public m_sMsg_2WayWarning2 As String = "Selecting or deselecting rate plans for a room type that are not configured the same on member web will generate Two Way errors. If you require assistance in making these changes, you should contact technical support."

    ''' <summary>
    ''' Confirmation text for btnPopulateMLOS_Click; only a Yes answer runs the populate call.
    ''' </summary>
    Public m_sMsg_PopulateAllInterfaces As String = "Are you sure you wish to populate all licensed Two Way interfaces with current MLOS/CTA/SOFT settings?"
    ''' <summary>
    ''' Shown only after Business.NightAudit.PopulateStatus returns without throwing.
    ''' </summary>
    Public m_sMsg_Success_MLOS_Populate As String = "Successfully completed Populate MLOS!"

    ''' <summary>
    ''' Column captions for lvDevices, used by Load in this order; the order fixes the subitem
    ''' indexes, so Status lands at SubItems(8), which SetSubIteminlvDevices writes.
    ''' </summary>
    Public m_sMsg_Hdr_Interface As String = "Interface"
    Public m_sMsg_Hdr_ID As String = "ID"
    Public m_sMsg_Hdr_Interface_Type As String = "Interface Type"
    Public m_sMsg_Hdr_Port As String = "Port"
    Public m_sMsg_Hdr_Baud As String = "Baud"
    Public m_sMsg_Hdr_Parity As String = "Parity"
    Public m_sMsg_Hdr_Data As String = "Data"
    Public m_sMsg_Hdr_Stop_Bits As String = "Stop Bits"
    ''' <summary>
    ''' Ninth column; it starts blank for every row and is filled later by the status worker.
    ''' </summary>
    Public m_sMsg_Hdr_Status As String = "Status" '  Port Status

    '  013113
    '- Connection culture info (UI language), device port, vendor message traffic
    '  collect into single DB table for easier monitoring and diagnostics.
    '- reserve database fields in DB table design exist this version
    '- anticipate multiple language UI by drop down menu option "Language"
    '  => new menu titled "Languages" located in the Utilities menu item
    '  determines value of <INIT><LANG>    WAS: CSHP.EXE <INIT><AUTO_EMAIL>
    '- fields added to Device Port Initialization (<TABLE name="app_defaults">
    '- prior; Device Port message IO{In,Out} was not collected
    '- additional field added <TABLE name="xapp_defaults"> must follow prior syntax

    '  080313
    '- app_defaults Initialization parameters for Device Port connection
    '  174,fldDeviceInterface,fld_mlos,number(2,0),false:     moved to Device Ports tab
    '  148,fldDeviceInterface,fld_timeout,number(4,0),false:  moved to Device Ports tab
    '  133,fldDeviceInterface,fld_status2,number(1,0),true:   msg "Room Devices" DeviceInterface, Attributes,DevAttributes.{frm,cls}
    Private WithEvents frmNewMDI As New Form
    ''' <summary>
    ''' Row currently being built by sbShowSubItems; the electronic-lock lambda reads this field
    ''' when it runs at the end of the same call, so it still points at the new row.
    ''' </summary>
    Private lvItem As ListViewItem                                  'View_List Device Interfaces
    ''' <summary>
    ''' Stop flag read by sbShowStatusStart before each probe; Load clears it before the worker
    ''' starts and StopStatusThreadAndWait sets it.
    ''' </summary>
    Private bStopTest As Boolean

    ''' <summary>
    ''' Device-server settings; Load and chkAutoRestart_CheckedChanged use row 0 of table 0 only,
    ''' reading AutoRestart and ServerIP.
    ''' </summary>
    Private mdsDeviceSRV As New DataSet
    ''' <summary>
    ''' One row per device interface keyed by DevID, holding Description and the serial settings
    ''' port, baud, parity, data_bit and stop_bit that sbShowSubItems displays.
    ''' </summary>
    Private mdsDevices As New DataSet                               '  DeviceDevices.Retrieve
    ''' <summary>
    ''' Port-assignment rows; Load blanks the Description of unlicensed interfaces here rather than
    ''' zeroing a port.
    ''' </summary>
    Private mdsDevicePA As New DataSet                              '  DeviceDevices.Retrieve

    ''' <summary>
    ''' Each per-feature dataset below stays an empty new DataSet unless Load's license check for
    ''' that feature fetches it, and sbShowSubItems reads Tables(0) of one only for rows Load adds.
    ''' </summary>
    Private mdsDevice_CA As New DataSet                             '  CallAcc
    Private mdsDevice_ICA As New DataSet                            '  ICallAcc
    Private mdsDevice_CC As New DataSet                             '  CredCard
    Private mdsDevice_PBX As New DataSet                            '  PBX
    Private mdsDevice_VM As New DataSet                             '  VoiceMail
    Private mdsDevice_IRM As New DataSet                            '  InRoomMovie Checkout
    Private mdsDevice_IC As New DataSet                             '  InRoomInternet Charges
    Private mdsDevice_R As New DataSet                              '  Restaurant
    Private mdsDevice_EM As New DataSet                             '  EnergyMngt
    Private mdsDevice_MB As New DataSet                             '  MiniBar
    ''' <summary>
    ''' Fetched unconditionally; a single table holds every channel interface and sbShowSubItems
    ''' tells them apart by the three-letter value in its type column.
    ''' </summary>
    Private mdsDevice_CR As New DataSet                             '  Channel Rev
    Private mdsDevice_DA As New DataSet                             '  Digital Alchemy
    Private mdsDevice_CD As New DataSet                             '  Cendyn

    ''' <summary>
    ''' Filtered to the mdsDevices row whose DevID matches the row being built; supplies the port
    ''' and serial settings.
    ''' </summary>
    Private mDevView0 As New DataView                               '  Sub Coll View
    ''' <summary>
    ''' Filtered view of the feature's own dataset, either in-use accounts (Is_Used = 1) or one
    ''' channel type; its first row supplies acnt_type.
    ''' </summary>
    Private mDevView1 As New DataView                               '  Acct View

    ''' <summary>
    ''' Assigned by the worker itself as the first step of sbStatusDuh, not by sbShowStatus, and
    ''' read by StopStatusThreadAndWait to wait for it to finish.
    ''' </summary>
    Private tStatusThread As Thread                                 '  sleep thread
#End Region

#Region "   CONTROLS, EVENT HANDLERS"
    ''' <summary>
    ''' Single-row table for SystemParamID 1; row 0 supplies the currency settings and world-hotels
    ''' flag on load and receives edits on close.
    ''' </summary>
    Private mdtSystemParam As DataTable
#End Region

#Region "   frmSetInt_Paint...()"
    ''' <summary>
    ''' Resets Top to 0 on every repaint, so the 2000 that Load assigns to Top is undone by the
    ''' first paint and the form keeps its place when the user switches screens.
    ''' </summary>
    Private Sub frmSetInt_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        '  (1) ShowOnly MDIChild even if switchng between Screens
        Me.Top = 0
    End Sub
#End Region

#Region "   frmSetInt_Closing()"
    ''' <summary>
    ''' Saves edited system parameters, then stops the status worker; Me.Close in
    ''' lvDevices_SelectedIndexChanged also lands here.
    ''' </summary>
    Private Sub frmSetInt_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

        ' Set by either change below so the table is written to the database once, not once per
        ' column.
        Dim bNeedsUpdate As Boolean = False

        ' Any non-empty numeric text is written even if unchanged, so a numeric box always causes
        ' a save. Text "1.25" stores 1.25 and also updates Globals.VM_TW.CurrencyFactor for code
        ' already running. Empty text leaves the stored value as it was.
        If Me.dcbCurrencyFactor.Text <> "" AndAlso IsNumeric(Me.dcbCurrencyFactor.Text) = True Then
            Me.mdtSystemParam.Rows(0).Item("CurrencyFactor") = CDec(Me.dcbCurrencyFactor.Text)
            bNeedsUpdate = True
            Globals.VM_TW.CurrencyFactor = CDec(Me.dcbCurrencyFactor.Text)
        End If

        ' Writes the flag only when the checkbox differs from the stored value, so an untouched
        ' checkbox does not by itself cause a save.
        If Me.chkWorldHotels.Checked <> Me.mdtSystemParam.Rows(0).Item("IsWorldHotelsActive") Then
            Me.mdtSystemParam.Rows(0).Item("IsWorldHotelsActive") = Me.chkWorldHotels.Checked
            bNeedsUpdate = True
        End If

        If bNeedsUpdate = True Then
            ' One UpdateByDataTable call persists both the currency factor and the flag, since
            ' they share row 0.
            Globals.SQLServer.UpdateByDataTable(Me.mdtSystemParam, "")
        End If

        ' Runs after the save so the worker stops last; if it already stopped in
        ' lvDevices_SelectedIndexChanged, IsAlive is False and this returns at once.
        StopStatusThreadAndWait()
    End Sub

    ''' <summary>
    ''' Raises the stop flag so the worker skips every remaining probe, then waits for the one in
    ''' progress. Each wait step sleeps 100 ms and calls DoEvents so the window keeps handling
    ''' messages, including status updates queued by BeginInvoke. The final Join returns straight
    ''' away because the loop only ends once the thread is no longer alive.
    ''' </summary>
    Private Sub StopStatusThreadAndWait()
        bStopTest = True
        Do While tStatusThread.IsAlive
            Threading.Thread.Sleep(100)
            Application.DoEvents()
        Loop
        tStatusThread.Join()
    End Sub
#End Region

#Region "   Load_Form()"

    ''' <summary>
    ''' Order matters: data is fetched and license-filtered first, list rows are built next, and the
    ''' status worker starts last because its updates find rows by their text.
    ''' </summary>
    Private Sub frmSetInt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim liIdx As Integer
        Dim lsMachineName As String

        '  (0) Transalte 
        Globals.Translate.TranslateForm(Me)
        '  (1) Populate List
        '-     DeviceInterface.Retrieve ALL from database fields
        mdsDeviceSRV = Business.DeviceInterface.GetDevSrv
        ' Row 0 of this table is read below without a count check, so the method relies on
        ' SystemParamID 1 existing.
        mdtSystemParam = Globals.Tables.SystemParam("Where SystemParamID = 1")        '  Checks and balances

        ' If this changes the checkbox state it raises chkAutoRestart_CheckedChanged, which writes
        ' the same value straight back to the database.
        Me.chkAutoRestart.Checked = CBool(Me.mdsDeviceSRV.Tables(0).Rows(0).Item("AutoRestart"))                               '  vmSRV

        ' The currency conversion group appears only with the CRBestWestern2 license, though its
        ' values are still loaded and saved on close.
        Me.grpCurrencyConversion.Visible = Globals.LicenseKey.CRBestWestern2
        ' DBNull shows as an empty box; otherwise the factor is formatted N2, so a stored 1.2345
        ' shows as 1.23, and since Closing saves the box text, 1.23 is what gets written back.
        If IsDBNull(mdtSystemParam.Rows(0).Item("CurrencyFactor")) = False Then
            Me.dcbCurrencyFactor.Text = CDec(Me.mdtSystemParam.Rows(0).Item("CurrencyFactor")).ToString("N2")
        Else
            Me.dcbCurrencyFactor.Text = ""
        End If
        Me.chkWorldHotels.Checked = CBool(Me.mdtSystemParam.Rows(0).Item("IsWorldHotelsActive"))

        ' Produces a label such as " 1 XXX = ", using the interface's currency code, ahead of the
        ' factor box.
        Me.lblOnelInterfaceUnitEquals.Text = " 1 " & Globals.VM_TW.CurrencyCode & " = "
        ' Falls back to "$" when CurrencySymbol is empty.
        If String.IsNullOrEmpty(CStr(Me.mdtSystemParam.Rows(0).Item("CurrencySymbol"))) = False Then
            Me.lblLCUs.Text = mdtSystemParam.Rows(0).Item("CurrencySymbol").ToString()
        Else
            Me.lblLCUs.Text = "$"
        End If

        ' Appends the reports symbol in parentheses only when it is neither DBNull nor empty, so
        ' "$" with reports symbol "C$" becomes "$ (C$)".
        If IsDBNull(mdtSystemParam.Rows(0).Item("ReportsCurrencySymbol")) = False AndAlso String.IsNullOrEmpty(CStr(Me.mdtSystemParam.Rows(0).Item("ReportsCurrencySymbol"))) = False Then
            Me.lblLCUs.Text &= " (" & Me.mdtSystemParam.Rows(0).Item("ReportsCurrencySymbol").ToString & ")"
        End If


        ' The device-server view button is enabled only when the stored ServerIP matches this
        ' machine's name, compared in upper case, so only the server host can use it.
        lsMachineName = CStr(Me.mdsDeviceSRV.Tables(0).Rows(0).Item("ServerIP"))    '  Server Config... IP Address
        If UCase(lsMachineName) = UCase(System.Environment.MachineName) Then        '  "Hostname"
            '  Server itself... yes.. by name
            Me.btnShowDevSRV.Enabled = True
        Else
            Me.btnShowDevSRV.Enabled = False
        End If
        ' Placed off-screen during load; frmSetInt_Paint puts it back at the top once it paints.
        Me.Top = 2000
        '  (2) Initialize Devices
        bStopTest = False
        mdsDevices = Business.Management.GetDeviceInterfaces

        '  BEGIN: collect configure specific Device Interfaces
        If Globals.LicenseKey.CallAcc = True Then mdsDevice_CA = Business.DeviceInterface.GetDeviceInterface_CA()                   '  Call Accounting
        If Globals.LicenseKey.ImageCallAcc = True Then mdsDevice_ICA = Business.DeviceInterface.GetDeviceInterface_ICA()                   '  Call Accounting
        If Business.CreditCard.IsCCLicensed() Then mdsDevice_CC = Business.DeviceInterface.GetDeviceInterface_CC()                   '  Credit Cards

        If Globals.LicenseKey.PBX = True Then mdsDevice_PBX = Business.DeviceInterface.GetDeviceInterface_PBX()                   '  PBX
        If Globals.LicenseKey.VoiceMail = True Then mdsDevice_VM = Business.DeviceInterface.GetDeviceInterface_VM()                   '  Voice Mail
        If Globals.LicenseKey.InRoomMovies = True Then mdsDevice_IRM = Business.DeviceInterface.GetDeviceInterface_IRM()             '  InRoomMovie Checkout
        If Globals.LicenseKey.InetCharges = True Then mdsDevice_IC = Business.DeviceInterface.GetDeviceInterface_IC()               '  InRoom Internet Charges

        If Globals.LicenseKey.Restaurant = True Then mdsDevice_R = Business.DeviceInterface.GetDeviceInterface_R()                   '  Restaurant
        If Globals.LicenseKey.MiniBar = True Then mdsDevice_MB = Business.DeviceInterface.GetDeviceInterface_MB()                   '  MiniBar

        ' DA and CD are also fetched for EmployeeID 1 without the license, although their list
        ' rows below still require the license.
        If (Globals.LicenseKey.DigitalAlchemy = True) OrElse (Globals.VM_EmpLogIn.EmployeeID = 1) Then mdsDevice_DA = Business.DeviceInterface.GetDeviceInterface_DA()                 '  DigitalAlchemy


        If (Globals.LicenseKey.Cendyn = True) OrElse (Globals.VM_EmpLogIn.EmployeeID = 1) Then mdsDevice_CD = Business.DeviceInterface.GetDeviceInterface_CD()                 '  Cendyn

        ' Loaded without a license check because the CR1 and CR2 rows are always listed and
        ' several channel rows are shown to EmployeeID 1 regardless of license.
        mdsDevice_CR = Business.DeviceInterface.GetDeviceInterface_CR()                                                     '  All CR Channel Revolution Interfaces
        mdsDevicePA = Business.DeviceInterface.GetDevicePA()

        '  Remove DevicePortAssign for unlicensed features
        With Me.mdsDevices.Tables(0)                                                        '  Devices records
            ' For each device row, the Description is compared with each interface's display name;
            ' a match whose feature is unlicensed gets port "0", which sbShowSubItems treats as no
            ' port. An exception skips the rest of that row's checks and moves to the next row.
            For liIdx = 0 To .Rows.Count - 1                                                '  "All" device interfaces...
                Try
                    ' Concatenating "" turns a DBNull Description into "" before CStr, so rows
                    ' without a description compare as empty instead of failing.
                    If Globals.LicenseKey.CallAcc = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCA Then .Rows(liIdx).Item("port") = "0"
                    If Globals.LicenseKey.ImageCallAcc = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sICA Then .Rows(liIdx).Item("port") = "0"
                    If CreditCard.IsCCLicensed() = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCC Then .Rows(liIdx).Item("port") = "0"

                    If Globals.LicenseKey.PBX = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sPBX Then .Rows(liIdx).Item("port") = "0"
                    If Globals.LicenseKey.VoiceMail = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sVM Then .Rows(liIdx).Item("port") = "0"
                    If Globals.LicenseKey.InRoomMovies = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sIRM Then .Rows(liIdx).Item("port") = "0"

                    If Globals.LicenseKey.InetCharges = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sIC Then .Rows(liIdx).Item("port") = "0"
                    If Globals.LicenseKey.Restaurant = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sR Then .Rows(liIdx).Item("port") = "0"
                    If Globals.LicenseKey.ElectricLocks = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sEL Then .Rows(liIdx).Item("port") = "0"

                    If Globals.LicenseKey.EnergyManagement = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sEM Then .Rows(liIdx).Item("port") = "0"
                    If Globals.LicenseKey.MiniBar = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sMB Then .Rows(liIdx).Item("port") = "0"
                    If Globals.LicenseKey.DigitalAlchemy = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sDA Then .Rows(liIdx).Item("port") = "0"
                    If Globals.LicenseKey.Cendyn = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCD Then .Rows(liIdx).Item("port") = "0"
                    If Globals.LicenseKey.CRBestWestern1 = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCR1 Then .Rows(liIdx).Item("port") = "0"
                    If Globals.LicenseKey.CRBestWestern2 = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCR2 Then .Rows(liIdx).Item("port") = "0"

                    ' The WebLink row keeps its port if either WebLink license is present.
                    If Globals.LicenseKey.CRWebLink = False AndAlso Globals.LicenseKey.CRWebLinkII = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRW Then .Rows(liIdx).Item("port") = "0"

                    If Globals.LicenseKey.CRExpedia = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRE Then .Rows(liIdx).Item("port") = "0"
                    If Globals.LicenseKey.CRSynXis = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRY Then .Rows(liIdx).Item("port") = "0"

                    If Globals.LicenseKey.CRTravelClick = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRT Then .Rows(liIdx).Item("port") = "0"

                    ' The RM row's port is zeroed when RMS is inactive, and also for EmployeeID 1
                    ' even when RMS is active.
                    If EasyRMS.IsRMSActive = False OrElse Globals.VM_EmpLogIn.EmployeeID = 1 Then
                        If CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sRM Then .Rows(liIdx).Item("port") = "0"
                    End If
                    If Globals.LicenseKey.CRInnLink = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRI Then .Rows(liIdx).Item("port") = "0"

                    ' SiteMinder keeps its port if either SiteMinder license is present.
                    If Globals.LicenseKey.CRSiteMinder = False AndAlso Globals.LicenseKey.CRSiteMinder2 = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRS Then .Rows(liIdx).Item("port") = "0"

                    If Globals.LicenseKey.CRReservIT = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRN Then .Rows(liIdx).Item("port") = "0"
                    If Globals.LicenseKey.CRBelroVan = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRV Then .Rows(liIdx).Item("port") = "0"
                    If Globals.LicenseKey.CRWindSurfer = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRF Then .Rows(liIdx).Item("port") = "0"

                Catch
                End Try
            Next
        End With                                                                            '  Devices records

        ' Same license test over the port-assignment rows, but an unlicensed match has its
        ' Description blanked, so it no longer matches any interface name afterwards.
        With Me.mdsDevicePA.Tables(0)                                                       '  Devices records
            For liIdx = 0 To .Rows.Count - 1                                                '  "All" device interfaces...
                Try
                    If Globals.LicenseKey.CallAcc = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCA Then .Rows(liIdx).Item("Description") = ""
                    If Globals.LicenseKey.ImageCallAcc = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sICA Then .Rows(liIdx).Item("Description") = ""
                    If CreditCard.IsCCLicensed() = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCC Then .Rows(liIdx).Item("Description") = ""

                    If Globals.LicenseKey.PBX = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sPBX Then .Rows(liIdx).Item("Description") = ""
                    If Globals.LicenseKey.VoiceMail = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sVM Then .Rows(liIdx).Item("Description") = ""
                    If Globals.LicenseKey.InRoomMovies = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sIRM Then .Rows(liIdx).Item("Description") = ""

                    If Globals.LicenseKey.InetCharges = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sIC Then .Rows(liIdx).Item("Description") = ""
                    If Globals.LicenseKey.Restaurant = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sR Then .Rows(liIdx).Item("Description") = ""
                    If Globals.LicenseKey.ElectricLocks = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sEL Then .Rows(liIdx).Item("Description") = ""

                    If Globals.LicenseKey.EnergyManagement = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sEM Then .Rows(liIdx).Item("Description") = ""
                    If Globals.LicenseKey.MiniBar = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sMB Then .Rows(liIdx).Item("Description") = ""
                    If Globals.LicenseKey.DigitalAlchemy = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sDA Then .Rows(liIdx).Item("Description") = ""
                    If Globals.LicenseKey.Cendyn = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCD Then .Rows(liIdx).Item("Description") = ""

                    If Globals.LicenseKey.CRWebLink = False AndAlso Globals.LicenseKey.CRWebLinkII = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRW Then .Rows(liIdx).Item("Description") = ""

                    If Globals.LicenseKey.CRBestWestern1 = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCR1 Then .Rows(liIdx).Item("Description") = ""
                    If Globals.LicenseKey.CRBestWestern2 = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCR2 Then .Rows(liIdx).Item("Description") = ""
                    If Globals.LicenseKey.CRExpedia = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRE Then .Rows(liIdx).Item("Description") = ""

                    If Globals.LicenseKey.CRSynXis = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRY Then .Rows(liIdx).Item("Description") = ""

                    If Globals.LicenseKey.CRTravelClick = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRT Then .Rows(liIdx).Item("Description") = ""
                    ' Like the device loop, the RM description is blanked when RMS is off and also
                    ' for EmployeeID 1.
                    If EasyRMS.IsRMSActive = False OrElse Globals.VM_EmpLogIn.EmployeeID = 1 Then
                        If CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sRM Then .Rows(liIdx).Item("Description") = ""
                    End If

                    If Globals.LicenseKey.CRGenaRes = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRG Then .Rows(liIdx).Item("Description") = ""

                    If Globals.LicenseKey.CRInnLink = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRI Then .Rows(liIdx).Item("Description") = ""

                    If Globals.LicenseKey.CRSiteMinder = False AndAlso Globals.LicenseKey.CRSiteMinder2 = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRS Then .Rows(liIdx).Item("Description") = ""

                    If Globals.LicenseKey.CREZ_Yield = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRZ Then .Rows(liIdx).Item("Description") = ""
                    If Globals.LicenseKey.CRPegasus = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRP Then .Rows(liIdx).Item("Description") = ""
                    If Globals.LicenseKey.CRMakeRes = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRM Then .Rows(liIdx).Item("Description") = ""
                    If Globals.LicenseKey.CRReservIT = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRN Then .Rows(liIdx).Item("Description") = ""
                    If Globals.LicenseKey.CRBelroVan = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRV Then .Rows(liIdx).Item("Description") = ""

                    If Globals.LicenseKey.CRWindSurfer = False AndAlso CStr(.Rows(liIdx).Item("Description") & "") = Globals.VM_App.sCRF Then .Rows(liIdx).Item("Description") = ""

                Catch
                End Try
            Next
        End With                                                                    '  views

        '  GLOBAL : All for subsequent references
        Globals.Tables.Update(mdsDevices, "DeviceInterfaces")
        Globals.Tables.Update(mdsDevicePA, "DevicePortAssignment")

        '  List Connectivity (port,pin,device_interface (DevID))
        lvDevices.Columns.Add(m_sMsg_Hdr_Interface, 200, System.Windows.Forms.HorizontalAlignment.Left)                   '  Interface List Name (Call Accounting... PBX..)
        ' Width 0 hides the DevID column but keeps its value in each row.
        lvDevices.Columns.Add(m_sMsg_Hdr_ID, 0, System.Windows.Forms.HorizontalAlignment.Left)                            '  Interface List ID# (1..2,3,...)
        lvDevices.Columns.Add(m_sMsg_Hdr_Interface_Type, 175, System.Windows.Forms.HorizontalAlignment.Left)              '  Interface List Acct Type (CallAccount... PBX...)
        lvDevices.Columns.Add(m_sMsg_Hdr_Port, 75, System.Windows.Forms.HorizontalAlignment.Left)                         '  Interface List Port     (COM1... COM2...)
        lvDevices.Columns.Add(m_sMsg_Hdr_Baud, 75, System.Windows.Forms.HorizontalAlignment.Left)                         '  Interface List Baud     (9600...)
        lvDevices.Columns.Add(m_sMsg_Hdr_Parity, 75, System.Windows.Forms.HorizontalAlignment.Left)                       '  Interface List Parity   (None, Odd... Even...)
        lvDevices.Columns.Add(m_sMsg_Hdr_Data, 75, System.Windows.Forms.HorizontalAlignment.Left)                         '  Interface List Data     (7,8)
        lvDevices.Columns.Add(m_sMsg_Hdr_Stop_Bits, 75, System.Windows.Forms.HorizontalAlignment.Left)                    '  Interface List Stop     (1..0)
        lvDevices.Columns.Add(m_sMsg_Hdr_Status, 75, System.Windows.Forms.HorizontalAlignment.Center)                    '  Interface List lsIS_ACTIVE (yes/no)
        '  Interface List lsIS_USED(yes/no) - not applicable to all
        '  Interface List iPin - not displayed

        '  066103 display and access to underlying device
        '         does not affect db updates
        If Globals.LicenseKey.CallAcc = True Then sbShowSubItems(1)
        If Globals.LicenseKey.ImageCallAcc = True Then sbShowSubItems(2)

        If Globals.LicenseKey.PBX = True Then sbShowSubItems(4)
        If Globals.LicenseKey.VoiceMail = True Then sbShowSubItems(5)
        If Globals.LicenseKey.InRoomMovies = True Then sbShowSubItems(6)

        If Globals.LicenseKey.InetCharges = True Then sbShowSubItems(7)
        If Globals.LicenseKey.Restaurant = True Then sbShowSubItems(8)
        If Globals.LicenseKey.ElectricLocks = True Then sbShowSubItems(9)

        If Globals.LicenseKey.EnergyManagement = True Then sbShowSubItems(10)
        If Globals.LicenseKey.MiniBar = True Then sbShowSubItems(19)
        If Globals.LicenseKey.DigitalAlchemy = True Then sbShowSubItems(97)
        If Globals.LicenseKey.Cendyn = True Then sbShowSubItems(98)

        ' CR1 (11) and CR2 (14) rows are added with no license test.
        sbShowSubItems(11)
        sbShowSubItems(14)
        ' DevID 17 is shown when either WebLink license is present.
        If Globals.LicenseKey.CRWebLink = True OrElse Globals.LicenseKey.CRWebLinkII = True Then sbShowSubItems(17)

        ' The credit-card row (DevID 3) is added after the channel rows, so it appears lower in
        ' the list than its DevID suggests.
        If CreditCard.IsCCLicensed() Then sbShowSubItems(3)

        ' Channel rows from here on are also shown to EmployeeID 1 without the license; their data
        ' comes from the always-loaded mdsDevice_CR.
        If Globals.LicenseKey.CRExpedia = True OrElse Globals.VM_EmpLogIn.EmployeeID = 1 Then sbShowSubItems(15)

        If Globals.LicenseKey.CRSynXis = True OrElse Globals.VM_EmpLogIn.EmployeeID = 1 Then sbShowSubItems(16)

        If Globals.LicenseKey.CRTravelClick = True OrElse Globals.VM_EmpLogIn.EmployeeID = 1 Then sbShowSubItems(18)

        If Globals.LicenseKey.CRGenaRes = True OrElse Globals.VM_EmpLogIn.EmployeeID = 1 Then sbShowSubItems(20)

        If Globals.LicenseKey.CRInnLink = True OrElse Globals.VM_EmpLogIn.EmployeeID = 1 Then sbShowSubItems(21)

        If Globals.LicenseKey.CRSiteMinder = True OrElse Globals.LicenseKey.CRSiteMinder2 = True OrElse Globals.VM_EmpLogIn.EmployeeID = 1 Then sbShowSubItems(22)
        If Globals.LicenseKey.CREZ_Yield = True OrElse Globals.VM_EmpLogIn.EmployeeID = 1 Then sbShowSubItems(23)
        If Globals.LicenseKey.CRPegasus = True OrElse Globals.VM_EmpLogIn.EmployeeID = 1 Then sbShowSubItems(24)
        If Globals.LicenseKey.CRMakeRes = True OrElse Globals.VM_EmpLogIn.EmployeeID = 1 Then sbShowSubItems(25)
        If Globals.LicenseKey.CRReservIT = True OrElse Globals.VM_EmpLogIn.EmployeeID = 1 Then sbShowSubItems(26)
        If Globals.LicenseKey.CRBelroVan = True OrElse Globals.VM_EmpLogIn.EmployeeID = 1 Then sbShowSubItems(27)

        If Globals.LicenseKey.CRWindSurfer = True OrElse Globals.VM_EmpLogIn.EmployeeID = 1 Then sbShowSubItems(28)

        ' The RM row is listed only when RMS is active; its status is probed under the same
        ' condition.
        If EasyRMS.IsRMSActive Then sbShowSubItems(99)

        ' SMS (95) and banquet (96) rows are always listed with fixed type labels.
        sbShowSubItems(95)                                                                  '  "SMS Device Interface" - not public
        sbShowSubItems(96)                                                                  '  "BanquetCatering Device Interface" - not public

        ' The populate button, the world-hotels checkbox, the rate-tier button and its progress
        ' bar are available only to EmployeeID 1.
        Me.btnPopulateMLOS.Visible = Globals.VM_EmpLogIn.EmployeeID = 1

        ' Added logics to check if checkbox is greyed or not  whenhotel option is it or not
        Me.chkWorldHotels.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1


        Me.btnUpdateRateTiers.Visible = Globals.VM_EmpLogIn.EmployeeID = 1
        Me.prgBar.Visible = Globals.VM_EmpLogIn.EmployeeID = 1

        ' Starts the status worker last, after every row it may update exists.
        sbShowStatus()                                                                      '  thread
        ' Key rotation needs the AccessMGT_KEYROTATION right and the main form's client/server
        ' label reading exactly "Server" (case-insensitive here).
        Me.btnRotateKey.Visible = Globals.VM_EmpLogIn.AccessMGT_KEYROTATION And modMain.NewMain.lblCLISRV.Text = "Server"


    End Sub                                                                                 '  "Checked" selections
#End Region

#Region "   Load_Build Support Functions"
    ''' <summary>
    ''' Adds one row for DevID iVal: name text, the DevID subitem, then seven subitems for type,
    ''' port, baud, parity, data, stop and status. Seven are needed because SetSubIteminlvDevices
    ''' writes SubItems(8). A port of 0 gives a type with blank settings; a nonzero port copies the
    ''' serial settings; fixed interfaces (95, 96, 97, 98, 99) get a constant type label.
    ''' </summary>
    Private Sub sbShowSubItems(ByVal iVal As Integer)
        '------------------------------------------------------------------------------------------
        '   070103  Accounting Type
        '           based on "acctid" that are "is_used=true" on a specified account
        '   060103  Device Interface Portion
        '           Add a new account for a otherwise used Device Interface
        '   033103  Mapping Logic "port,pin,acctid"
        '           Step #1
        '------------------------------------------------------------------------------------------
        Dim populateExtraColumns As Action = Nothing

        '  (1) Device_Name "Interface Name"
        mDevView0 = New DataView(Me.mdsDevices.Tables(0), "DevID = '" & iVal.ToString & "'", "", DataViewRowState.CurrentRows)  'WorkFile
        ' Each case adds the row with its display name and, where the interface has one, builds
        ' mDevView1 over in-use accounts or over one type code in the shared CR table.
        Select Case iVal
            Case 1 : lvItem = lvDevices.Items.Add(Globals.VM_App.sCA)
                mDevView1 = New DataView(mdsDevice_CA.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)       'WorkFile
            Case 2 : lvItem = lvDevices.Items.Add(Globals.VM_App.sICA)
                mDevView1 = New DataView(mdsDevice_ICA.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)      'WorkFile

            Case 3 : lvItem = lvDevices.Items.Add(Globals.VM_App.sCC)
                mDevView1 = New DataView(mdsDevice_CC.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)       ' bWorkFile
            Case 4 : lvItem = lvDevices.Items.Add(Globals.VM_App.sPBX)
                mDevView1 = New DataView(mdsDevice_PBX.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)      'WorkFile
            Case 5 : lvItem = lvDevices.Items.Add(Globals.VM_App.sVM)
                mDevView1 = New DataView(mdsDevice_VM.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)       'WorkFile
            Case 6 : lvItem = lvDevices.Items.Add(Globals.VM_App.sIRM)
                mDevView1 = New DataView(mdsDevice_IRM.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)      'WorkFile
            Case 7 : lvItem = lvDevices.Items.Add(Globals.VM_App.sIC)
                mDevView1 = New DataView(mdsDevice_IC.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)       'WorkFile
            Case 8 : lvItem = lvDevices.Items.Add(Globals.VM_App.sR)
                mDevView1 = New DataView(mdsDevice_R.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)        'WorkFile
            Case 9 : lvItem = lvDevices.Items.Add(Globals.VM_App.sEL)
                ' for electronic locks, don't add Description column. The sqm doesn't hold it anyway
                populateExtraColumns = Sub()
                                           lvItem.SubItems.Add(GetElectronicLocksVendorName())
                                           lvItem.SubItems.Add(" ")
                                           lvItem.SubItems.Add(" ")
                                           lvItem.SubItems.Add(" ")
                                           lvItem.SubItems.Add(" ")
                                           lvItem.SubItems.Add(" ")
                                           lvItem.SubItems.Add(" ")
                                       End Sub
            Case 10 : lvItem = lvDevices.Items.Add(Globals.VM_App.sEM)                          '  EnergMAN
            ' With IsSureStay the "BW " prefix is removed from the label, so a name "BW X" shows
            ' as "X"; SetSubIteminlvDevices and lvDevices_SelectedIndexChanged strip the same
            ' prefix so their lookups still match.
            Case 11 : If Globals.VM_TW.IsSureStay = True Then
                    lvItem = lvDevices.Items.Add(Globals.VM_App.sCR1.Replace("BW ", ""))    '  11: CR1 - BW WebLink
                Else                                                                    '  11: CR1 - BW WebLink
                    lvItem = lvDevices.Items.Add(Globals.VM_App.sCR1)               '  11: CR1 - BW WebLink
                End If
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CR1'", "", DataViewRowState.CurrentRows)      '  WorkFile
            Case 14 : If Globals.VM_TW.IsSureStay = True Then
                    lvItem = lvDevices.Items.Add(Globals.VM_App.sCR2.Replace("BW ", ""))    '  14: CR2 - BW "TwoWay"
                Else                                                                    '  14: CR2 - BW "TwoWay"
                    lvItem = lvDevices.Items.Add(Globals.VM_App.sCR2)                   '  14: CR2 - BW "TwoWay"
                End If
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CR2'", "", DataViewRowState.CurrentRows)      '  WorkFile

            Case 15                                                             '  15: CRE Expedia
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRE)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRE'", "", DataViewRowState.CurrentRows)
            Case 16                                                             '  16: CRY SynXis
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRY)

                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRY'", "", DataViewRowState.CurrentRows)

            Case 17                                                             '  17: CRW BW WebLink
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRW)

                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRW'", "", DataViewRowState.CurrentRows)

            Case 18                                                             '  18: CRT Travel Click
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRT)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRT'", "", DataViewRowState.CurrentRows)

            Case 19                                                             '  19: MB Mini Bar
                lvItem = lvDevices.Items.Add(Globals.VM_App.sMB)                   ' Mini Bar
                mDevView1 = New DataView(mdsDevice_MB.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)      'WorkFile

            Case 20                                                             '  20: CRG GeneraRes
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRG)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRG'", "", DataViewRowState.CurrentRows)

            Case 21                                                             '  21: CRI innLink
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRI)

                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRI'", "", DataViewRowState.CurrentRows)

            Case 22                                                             '  22: CRS SiteMinder
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRS)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRS'", "", DataViewRowState.CurrentRows)
            Case 23                                                             ' - Yield 21 Extension
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRZ)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRZ'", "", DataViewRowState.CurrentRows)
            Case 24                                                             ' - Pegasus
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRP)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRP'", "", DataViewRowState.CurrentRows)
            Case 25                                                             ' - MakeRes
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRM)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRM'", "", DataViewRowState.CurrentRows)
            Case 26                                                             ' - ReservIT
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRN)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRN'", "", DataViewRowState.CurrentRows)
            Case 27                                                             ' - BelroVan
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRV)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRV'", "", DataViewRowState.CurrentRows)
            Case 28                                                             ' - WindSurfer
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRF)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRF'", "", DataViewRowState.CurrentRows)
            ' SMS, banquet and RM rows build no account view; their type labels come from the Else
            ' branch below.
            Case 95 : lvItem = lvDevices.Items.Add(Globals.VM_App.sSMS)
            Case 96 : lvItem = lvDevices.Items.Add(Globals.VM_App.sBNC)
            Case 97 : lvItem = lvDevices.Items.Add(Globals.VM_App.sDA)
                mDevView1 = New DataView(mdsDevice_DA.Tables(0), "", "", DataViewRowState.CurrentRows)
            Case 98 : lvItem = lvDevices.Items.Add(Globals.VM_App.sCD)
                mDevView1 = New DataView(mdsDevice_CD.Tables(0), "", "", DataViewRowState.CurrentRows)
            Case 99 : lvItem = lvDevices.Items.Add(Globals.VM_App.sRM)
            Case Else
        End Select
        '  (2) Device_devices.acctid.array
        '      Unless it is SMS Interface(95). Only static record
        '      if "is_used=1", or always add sms interface
        lvItem.SubItems.Add(iVal.ToString)
        ' A non-empty view means at least one in-use account or channel entry exists; only its
        ' first row's acnt_type is shown.
        If mDevView1.Count > 0 Then
            Try
                '  iftest= "is_used=1", Subcoll_settings were "set" = (Subcoll_inactive) or (Subcoll_active)
                '          Sub_Coll All else: DevicePortsAssigned.Description ""; DevicePortAssigned.Port "0"
                If iVal = 97 Then
                    lvItem.SubItems.Add("Digital Alchemy")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                ElseIf iVal = 98 Then
                    lvItem.SubItems.Add("Cendyn")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                Else
                    ' Port 0 includes ports zeroed in Load for unlicensed features. If mdsDevices
                    ' has no row for this DevID, mDevView0(0) throws and the Catch leaves the row
                    ' with only its name and ID.
                    If mDevView0(0).Item("port") = 0 Then
                        If iVal = 11 OrElse iVal = 14 Then
                            If Globals.VM_TW.IsSureStay Then
                                ' For IsSureStay the CR1 and CR2 type labels have the chain name
                                ' "Best Western" replaced by "CRS", matching the stripped row
                                ' name.
                                lvItem.SubItems.Add(mDevView1(0).Item("acnt_type").Replace("Best Western", "CRS"))
                            Else
                                lvItem.SubItems.Add(mDevView1(0).Item("acnt_type"))
                            End If
                        Else
                            lvItem.SubItems.Add(mDevView1(0).Item("acnt_type"))
                        End If
                        lvItem.SubItems.Add(" ")
                        lvItem.SubItems.Add(" ")
                        lvItem.SubItems.Add(" ")
                        lvItem.SubItems.Add(" ")
                        lvItem.SubItems.Add(" ")
                        lvItem.SubItems.Add(" ")
                    Else
                        ' A nonzero port shows the device row's serial settings; the last blank is
                        ' the Status cell that the worker fills later.
                        lvItem.SubItems.Add(mDevView1(0).Item("acnt_type"))
                        lvItem.SubItems.Add(mDevView0(0).Item("port"))
                        lvItem.SubItems.Add(mDevView0(0).Item("baud"))
                        lvItem.SubItems.Add(mDevView0(0).Item("parity"))
                        lvItem.SubItems.Add(mDevView0(0).Item("data_bit"))
                        lvItem.SubItems.Add(mDevView0(0).Item("stop_bit"))
                        lvItem.SubItems.Add(" ")
                    End If
                End If
            Catch e As Exception
            End Try
        Else
            ' With no account rows, only SMS, banquet and RM get fixed labels; other DevIDs keep
            ' just their name and ID.
            Select Case iVal
                Case 95                                                                     '  sms hard coded account field
                    lvItem.SubItems.Add("SMS Communication")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                Case 96                                                                     '  banquet hard coded account field
                    lvItem.SubItems.Add("Banquet and Catering")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                Case 99
                    lvItem.SubItems.Add("Revenue Management")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
            End Select
        End If

        ' Runs after the common subitems, so the electronic-lock columns line up with the other
        ' rows.
        If populateExtraColumns IsNot Nothing Then
            populateExtraColumns.Invoke()
        End If

        ' Both views are disposed here and rebuilt on the next call, since each call filters on a
        ' different DevID.
        mDevView0.Dispose()
        mDevView1.Dispose()

    End Sub

    ''' <summary>
    ''' Passes populate to FormsHelper.WithDependency typed on ElectronicLockActions; the lambda
    ''' stores GetVendor's result in vendorName through the closure, and if it never runs the empty
    ''' string is returned.
    ''' </summary>
    Private Function GetElectronicLocksVendorName() As String

        Dim vendorName As String = String.Empty
        Dim populate =
            Sub(actions As BelroVan.Business.Front_Office.ElectronicLocks.ElectronicLockActions)
                vendorName = actions.GetVendor()
            End Sub

        FormsHelper.WithDependency(Of Business.Front_Office.ElectronicLocks.ElectronicLockActions)(populate)

        Return vendorName
    End Function


#End Region

#Region "   lvDevices_SelectedIndexChanged - Menu Choice selected"

    ''' <summary>
    ''' Runs when the selection changes, including when it is cleared, which the count check turns
    ''' into a no-op.
    ''' </summary>
    Private Sub lvDevices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvDevices.SelectedIndexChanged

        Dim lsDev As String                                                         'record ID..selected

        If Me.lvDevices.SelectedItems.Count = 0 Then Exit Sub

        ' The worker is stopped before leaving because this form closes below and the worker's
        ' updates target its list.
        StopStatusThreadAndWait()
        '   (1) focus will  be removed from selected index changed
        frmNewMDI = Nothing

        ' The row's display text, not its hidden DevID, decides which setup form opens.
        lsDev = Me.lvDevices.Items(Me.lvDevices.SelectedItems(0).Index).Text        '  "lsDev" = DeviceDevices entry...
        Application.DoEvents()
        '   (2) find form that closely matches choice
        Select Case lsDev
            Case Globals.VM_App.sCA
                frmNewMDI = New frmSetIntAccCA
            Case Globals.VM_App.sICA
                frmNewMDI = New frmSetIntAccICA
            Case Globals.VM_App.sCC
                frmNewMDI = New frmSetIntAccCC
            Case Globals.VM_App.sPBX
                frmNewMDI = New frmSetIntAccPBX
            Case Globals.VM_App.sVM                                                             '  SetIntAccVM
                frmNewMDI = New frmSetIntAccVM
            Case Globals.VM_App.sIRM
                frmNewMDI = New frmSetIntAccIRM
            Case Globals.VM_App.sIC
                frmNewMDI = New frmSetIntAccIC
            Case Globals.VM_App.sR
                frmNewMDI = New frmSetIntAccR
            Case Globals.VM_App.sEL
                frmNewMDI = New Areas.Management.Setup.Interfaces.ElectronicLocks.frmSetIntAccEL
            Case Globals.VM_App.sMB
                frmNewMDI = New frmSetIntAccMB
            Case Globals.VM_App.sDA
                frmNewMDI = New frmSetIntDA
            Case Globals.VM_App.sCD
                frmNewMDI = New frmSetIntCD

            Case Globals.VM_App.sCRW
                ' Which WebLink setup form opens depends on whether the CRWebLinkII license is
                ' present.
                If Globals.LicenseKey.CRWebLinkII = True Then
                    frmNewMDI = New frmSetIntAccII_New
                Else
                    frmNewMDI = New frmSetIntAccII
                End If
                ' Tag passes the row name the user picked on to the opened form.
                frmNewMDI.Tag = lsDev
            ' Both the full name and the "BW "-stripped name match, because IsSureStay rows
            ' display the stripped form.
            Case Globals.VM_App.sCR1, Globals.VM_App.sCR1.Replace("BW ", "")
                frmNewMDI = New frmSetIntAccCR
                frmNewMDI.Tag = lsDev
            Case Globals.VM_App.sCR2, Globals.VM_App.sCR2.Replace("BW ", "")
                frmNewMDI = New frmSetIntAccBWTW
                frmNewMDI.Tag = lsDev

                ' The two warning texts are shown before the CR2 form opens to every user except
                ' EmployeeID 1.
                If Globals.VM_EmpLogIn.EmployeeID <> 1 Then MsgBox(m_sMsg_2WayWarning1 & " " & m_sMsg_2WayWarning2)
            Case Globals.VM_App.sCRE
                frmNewMDI = New frm_EXSetIntAcc
                frmNewMDI.Tag = lsDev
            Case Globals.VM_App.sCRY                                                            '  SetIntAccSY
                frmNewMDI = New frm_SYSetIntAcc
                frmNewMDI.Tag = lsDev
            Case Globals.VM_App.sCRT                                                            '  SetIntAccTC
                frmNewMDI = New frm_TCSetIntAcc
                frmNewMDI.Tag = lsDev
            Case Globals.VM_App.sCRG
                frmNewMDI = New frm_GRSetIntAcc
                frmNewMDI.Tag = lsDev

            Case Globals.VM_App.sCRI                                                            '  SetIntAccIL
                frmNewMDI = New frm_ILSetIntAcc
                frmNewMDI.Tag = lsDev
            Case Globals.VM_App.sRM
                frmNewMDI = New frmSetIntRM
                frmNewMDI.Tag = lsDev
            Case Globals.VM_App.sCRS                                                            '  SetIntAccSiteMinder
                frmNewMDI = New frm_SM_SetIntAcc
                frmNewMDI.Tag = lsDev
            Case Globals.VM_App.sCRZ                                                            ' - Yield 21 Extension
                frmNewMDI = New frm_EYSetIntAcc
                frmNewMDI.Tag = lsDev
            Case Globals.VM_App.sCRP
                frmNewMDI = New frm_PG_SetIntAcc
                frmNewMDI.Tag = lsDev
            Case Globals.VM_App.sCRM
                frmNewMDI = New frm_MRSetIntAcc
                frmNewMDI.Tag = lsDev
            Case Globals.VM_App.sCRN
                frmNewMDI = New frm_IPSetIntAcc
                frmNewMDI.Tag = lsDev
            Case Globals.VM_App.sCRV
                frmNewMDI = New frm_VM_SetIntAcc
                frmNewMDI.Tag = lsDev
            Case Globals.VM_App.sCRF
                frmNewMDI = New frm_WISetIntAcc
                frmNewMDI.Tag = lsDev
            Case Globals.VM_App.sBNC
                frmNewMDI = New frmSetIntBC
                frmNewMDI.Tag = lsDev
            Case Globals.VM_App.sSMS
                frmNewMDI = New frmSetIntSMS
                frmNewMDI.Tag = lsDev
            ' With no match, frmNewMDI stays Nothing and the block below does not run, so this
            ' form stays open.
            Case Else
                '  No match found
        End Select
        '   (3) Show it (and hide self)
        If Not frmNewMDI Is Nothing Then
            ' Brings the parent's utilities panel forward and enabled, hides the other three
            ' utility picture buttons and shows the sub-close button.
            CType(Me.ParentForm, frmManagement).subUtilities.BringToFront()     '  MDI "shell"
            CType(Me.ParentForm, frmManagement).subUtilities.Visible = True
            CType(Me.ParentForm, frmManagement).subUtilities.Enabled = True

            CType(Me.ParentForm, frmManagement).pbUtilEma.Visible = False
            CType(Me.ParentForm, frmManagement).pbUtilEma.Enabled = False

            CType(Me.ParentForm, frmManagement).pbUtilRep.Visible = False
            CType(Me.ParentForm, frmManagement).pbUtilRep.Enabled = False

            CType(Me.ParentForm, frmManagement).pbUtilCon.Visible = False
            CType(Me.ParentForm, frmManagement).pbUtilCon.Enabled = False

            CType(Me.ParentForm, frmManagement).pbSubClose.Visible = True
            CType(Me.ParentForm, frmManagement).pbSubClose.Enabled = True


            ' The child is docked to fill the MDI parent and shown before this form closes;
            ' closing runs frmSetInt_Closing, which saves the system parameters.
            With frmNewMDI
                .SuspendLayout()
                .MdiParent = Me.MdiParent
                .Dock = DockStyle.Fill
                .BringToFront()                                                                 '  during MDI Shell closure... close ALL MDI children...
                .Show()
                .ResumeLayout()
                Me.Close()
            End With
        End If

    End Sub

    Private Sub CloseMDIChildForms()
        For Each frmMDI As Form In Me.MdiChildren
            frmMDI.Close()
            frmMDI.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Runs sbStatusDuh on a new thread named "Show Status" so the probes, each of which may wait
    ''' on the device server, do not hold up the form.
    ''' </summary>
    Private Sub sbShowStatus()           'thread
        Dim t As New ThreadStart(AddressOf sbStatusDuh)
        Dim x As New Thread(t)
        x.Name = "Show Status"
        x.Start()
    End Sub

    ''' <summary>
    ''' Probes each licensed interface one after another on the worker thread; every probe goes
    ''' through sbShowStatusStart, so once the stop flag is set the remaining calls return without
    ''' probing.
    ''' </summary>
    Private Sub sbStatusDuh()

        ' (1) if packageID = 1, accounting only - callAcc + ImageCallAcc
        tStatusThread = Thread.CurrentThread

        If Globals.LicenseKey.CallAcc = True Then sbShowStatusStart("CA")
        If Globals.LicenseKey.ImageCallAcc = True Then sbShowStatusStart("ICA")
        If CreditCard.IsCCLicensed() Then sbShowStatusStart("CC")

        If Globals.LicenseKey.PBX = True Then sbShowStatusStart("PBX")
        If Globals.LicenseKey.VoiceMail = True Then sbShowStatusStart("VM")
        If Globals.LicenseKey.InRoomMovies = True Then sbShowStatusStart("IRM")

        If Globals.LicenseKey.InetCharges = True Then sbShowStatusStart("IC")
        If Globals.LicenseKey.Restaurant = True Then sbShowStatusStart("R")
        ' Electronic locks are checked through the lock actions' ping instead of through the
        ' device server.
        If Globals.LicenseKey.ElectricLocks = True Then ShowElectronicLockStatus()

        If Globals.LicenseKey.EnergyManagement = True Then sbShowStatusStart("EM")
        If Globals.LicenseKey.MiniBar = True Then sbShowStatusStart("MB")
        If Globals.LicenseKey.DigitalAlchemy = True Then sbShowStatusStart("DA")
        If Globals.LicenseKey.Cendyn = True Then sbShowStatusStart("CD")

        If Globals.LicenseKey.CRBestWestern1 = True Then sbShowStatusStart("CR1")

        ' CR2 is probed with no license check, matching the CR2 list row that Load always adds.
        sbShowStatusStart("CR2")

        If Globals.LicenseKey.CRExpedia = True Then sbShowStatusStart("CRE")

        If Globals.LicenseKey.CRSynXis = True Then sbShowStatusStart("CRY")

        If Globals.LicenseKey.CRTravelClick = True Then sbShowStatusStart("CRT")

        If Globals.LicenseKey.CRGenaRes = True Then sbShowStatusStart("CRG")

        If Globals.LicenseKey.CRInnLink = True Then sbShowStatusStart("CRI")

        ' SiteMinder is probed if either SiteMinder license is present, as in Load.
        If Globals.LicenseKey.CRSiteMinder = True OrElse Globals.LicenseKey.CRSiteMinder2 = True Then sbShowStatusStart("CRS")
        If Globals.LicenseKey.CREZ_Yield = True Then sbShowStatusStart("CRZ")

        If Globals.LicenseKey.CRPegasus = True Then sbShowStatusStart("CRP")

        If Globals.LicenseKey.CRMakeRes = True Then sbShowStatusStart("CRM")

        If Globals.LicenseKey.CRReservIT = True Then sbShowStatusStart("CRN")

        If Globals.LicenseKey.CRBelroVan = True Then sbShowStatusStart("CRV")
        If Globals.LicenseKey.CRWindSurfer = True Then sbShowStatusStart("CRF")

        If EasyRMS.IsRMSActive = True Then sbShowStatusStart("RM")

    End Sub

    ''' <summary>
    ''' Passes the lambda to FormsHelper.WithDependency typed on ElectronicLockActions; it reads
    ''' IsPinging and reports the result under the electronic-lock display name.
    ''' </summary>
    Private Sub ShowElectronicLockStatus()

        Dim populateElectronicLockStatus =
            Sub(actions As BelroVan.Business.Front_Office.ElectronicLocks.ElectronicLockActions)
                Dim isActive = actions.IsPinging()
                sbShowStatusActive(Globals.VM_App.sEL, isActive)
            End Sub

        FormsHelper.WithDependency(Of Business.Front_Office.ElectronicLocks.ElectronicLockActions)(populateElectronicLockStatus)
    End Sub

#End Region

#Region " status mngmt"

    ''' <summary>
    ''' Skips the probe when this form asked the worker to stop or the device server's
    ''' ShutdownSocket flag is set; Or evaluates both sides.
    ''' </summary>
    Private Sub sbShowStatusStart(ByVal sDev As String)
        If bStopTest = True Or Globals.DeviceServer.ShutdownSocket = True Then           'Global "exitSub
            '  dothing
        Else
            sbShowStatusThread(sDev)
        End If
    End Sub

    ''' <summary>
    ''' Asks the device server whether the interface with this code is active, passing 1000, then
    ''' maps the code to its display name for the list update. A code with no case updates nothing,
    ''' and any exception is discarded so one failed probe does not end the worker.
    ''' </summary>
    Private Sub sbShowStatusThread(ByVal sDev As String)                        '-   get current status
        Dim lbStatus As Boolean = False                                         '  Colored Iterations
        Dim MyThread As Thread = Thread.CurrentThread
        Try                                                                     '  Check/Test TCP Connection
            lbStatus = Globals.DeviceServer.isDevActive(sDev, 1000)            '  "" "Correct Dev Interfaces"
            Select Case sDev
                Case "CA"                                                       '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCA, lbStatus)
                Case "ICA"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sICA, lbStatus)
                Case "CC"                                                       '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCC, lbStatus)
                Case "PBX"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sPBX, lbStatus)
                Case "VM"                                                       '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sVM, lbStatus)
                Case "IRM"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sIRM, lbStatus)
                Case "IC"                                                       '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sIC, lbStatus)
                Case "R"                                                        '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sR, lbStatus)
                Case "EL"                                                        '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sEL, lbStatus)
                Case "EM"                                                       '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sEM, lbStatus)
                Case "MB"                                                       '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sMB, lbStatus)
                Case "DA"                                                       '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sDA, lbStatus)
                Case "CD"                                                       '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCD, lbStatus)
                Case "CRW"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCRW, lbStatus)
                Case "CR1"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCR1, lbStatus)
                Case "CR2"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCR2, lbStatus)
                Case "CRE"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCRE, lbStatus)
                Case "CRY"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCRY, lbStatus)
                Case "CRT"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCRT, lbStatus)
                Case "CRG"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCRG, lbStatus)
                Case "CRI"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCRI, lbStatus)
                Case "RM"                                                       '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sRM, lbStatus)
                Case "CRS"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCRS, lbStatus)
                Case "CRZ"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCRZ, lbStatus)
                Case "CRP"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCRP, lbStatus)
                Case "CRM"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCRM, lbStatus)
                Case "CRN"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCRN, lbStatus)
                Case "CRV"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCRV, lbStatus)
                Case "CRF"                                                      '  of Device Interfaces
                    sbShowStatusActive(Globals.VM_App.sCRF, lbStatus)
            End Select
        Catch ex As Exception                                                   ' nothing
        End Try
    End Sub

    ''' <summary>
    ''' Callable from the worker thread: strips "BW " for IsSureStay so the name matches the
    ''' displayed row, then queues the update with BeginInvoke and returns without waiting. On the
    ''' UI thread the first row whose text equals sDev becomes green with "Active", or red with
    ''' "-----"; with no matching row nothing changes.
    ''' </summary>
    Public Sub SetSubIteminlvDevices(ByVal sDev As String, ByVal bStatus As Boolean)
        '------------------------------------------------------------------------------------------
        '- target Device Interface (sDev) is requested. Match is made to currently
        '  available Device Interface generated in Device Server View List
        '- Subitem data is composed {z}Device Interface,{-}=off/{+}active,"sMsg" friendly Msg
        '------------------------------------------------------------------------------------------
        Try
            '  (1)
            If Globals.VM_TW.IsSureStay = True Then sDev = sDev.Replace("BW ", "")
            ' Marshal back to the UI Thread to enable useage of the UI Controls
            lvDevices.BeginInvoke(New DSetSubItem(Sub()
                                                      For liIdx As Integer = 0 To lvDevices.Items.Count - 1
                                                          If lvDevices.Items(liIdx).Text = sDev Then
                                                              If bStatus Then
                                                                  lvDevices.Items(liIdx).ForeColor = Color.Green
                                                                  ' Index 8 is the Status column; each row built by
                                                                  ' sbShowSubItems with the full seven subitems after
                                                                  ' the DevID has it.
                                                                  lvDevices.Items(liIdx).SubItems(8).Text = "Active"
                                                              Else
                                                                  lvDevices.Items(liIdx).ForeColor = Color.Red
                                                                  lvDevices.Items(liIdx).SubItems(8).Text = "-----"
                                                              End If
                                                              Exit For
                                                          End If
                                                      Next
                                                  End Sub))
        Catch e As Exception
            ' An error raised while queuing is passed back to the caller, where sbShowStatusActive
            ' discards it.
            Throw e
        End Try

    End Sub
    ''' <summary>
    ''' Parameterless delegate wrapping the lambda for BeginInvoke.
    ''' </summary>
    Private Delegate Sub DSetSubItem()
    ''' <summary>
    ''' Queues one status update under a lock on lvDevices and discards any exception, so a failed
    ''' update never ends the status worker.
    ''' </summary>
    Private Sub sbShowStatusActive(ByVal sDev As String, ByVal bStatus As Boolean)

        Try
            SyncLock lvDevices
                SetSubIteminlvDevices(sDev, bStatus)        'WorkFile
            End SyncLock

        Catch ex As Exception
        End Try

    End Sub
#End Region


#Region "   DeviceServer - SRV and LOG"
    '------------------------------------------------------------------------------------------
    '   support function specific to this screen : DeviceServer and LogFile
    '------------------------------------------------------------------------------------------

    Private Sub btnShowDevSRV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowDevSRV.Click
        ' Asks the device server to show its device status view, sending an empty payload.
        Globals.DeviceServer.sbSend(enFNCodesToSRV.SRV_View_DeviceStatus, "")                                                 '  1011
    End Sub

    Private Sub btnShowDevSRVlog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowDevSRVlog.Click
        ' Opens the log viewer modally on the file path the device server reports for "SRV".
        Dim frmSRV_LOG As New frmSetIntAccMon
        frmSRV_LOG.LogFileName = Globals.DeviceServer.LogFilePath("SRV", True)                         '  LogFile
        frmSRV_LOG.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Each toggle is written to the database at once, unlike the currency settings, which wait for
    ''' Closing.
    ''' </summary>
    Private Sub chkAutoRestart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoRestart.CheckedChanged
        Me.mdsDeviceSRV.Tables(0).Rows(0).Item("AutoRestart") = Me.chkAutoRestart.Checked
        Globals.SQLServer.UpdateByDataTable(Me.mdsDeviceSRV.Tables(0), "")
    End Sub

    Private Sub btnPopulateMLOS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopulateMLOS.Click
        ' DefaultButton2 makes No the default, so pressing Enter does not start the populate.
        Dim result = MsgBox(m_sMsg_PopulateAllInterfaces, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo)

        If result = MsgBoxResult.Yes Then
            Try
                ' Any exception is shown as a message box instead of ending the handler, and the
                ' success message appears only if no exception occurs.
                Business.NightAudit.PopulateStatus()
                MsgBox(m_sMsg_Success_MLOS_Populate)
            Catch ex As System.Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' After the key dialog returns OK, continues only if vmSHELL.tmp exists in the startup folder.
    ''' It then deletes that file, hides this form, starts vmSRV_SHELL.exe from the Devices
    ''' subfolder hidden, and exits the application. Without the file, nothing happens after the
    ''' dialog.
    ''' </summary>
    Private Sub btnRotateKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRotateKey.Click
        Dim frm As New frmRotateKey
        Dim dr As DialogResult
        Dim sCurDir As String

        dr = frm.ShowDialog()
        If dr = DialogResult.OK Then

            sCurDir = Application.StartupPath                                       '  condition #1 stop devices.exe
            If IO.File.Exists(sCurDir & "\vmSHELL.tmp") = True Then
                IO.File.Delete(sCurDir & "\vmSHELL.tmp")
                Me.Visible = False
                Shell(sCurDir & "\Devices\vmSRV_SHELL.exe", AppWinStyle.Hide)       '+ physically launch shell
                Application.Exit()
            End If
        End If
    End Sub

    Private Sub dcbCurrencyFactor_Validating(sender As Object,
                                     e As System.ComponentModel.CancelEventArgs) Handles dcbCurrencyFactor.Validating
        ' With conversion on, an empty, non-numeric, 1 or 0 factor is rejected and e.Cancel keeps
        ' focus in the box, so "1.00" is refused while "0.75" passes. IsNumeric is checked before
        ' CDec, so the OrElse chain never converts bad text.
        If Globals.VM_TW.ConvertCurrency = True Then
            If Me.dcbCurrencyFactor.Text = "" OrElse IsNumeric(Me.dcbCurrencyFactor.Text) = False OrElse CDec(Me.dcbCurrencyFactor.Text) = 1 OrElse CDec(Me.dcbCurrencyFactor.Text) = 0 Then
                MsgBox("Please enter valid Currency Conversion Factor", MsgBoxStyle.Information)
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' With conversion off, a non-empty factor only brings up a notice and is not cancelled, so
        ' Closing can still save it.
        If Globals.VM_TW.ConvertCurrency = False AndAlso Me.dcbCurrencyFactor.Text <> "" Then
            MsgBox("Currency Conversion is not enabled, enable on Two Way Interface Setup!", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub btnUpdateRateTiers_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdateRateTiers.Click
        ' The progress bar is wrapped in a proxy and passed to RevMan.UpdateAllRateTiers, which
        ' runs on the UI thread; "Done!" appears once it returns.
        Dim progressBarProxy As IProgressBar =
            New ProgressBarProxy(prgBar)

        RevMan.UpdateAllRateTiers(progressBarProxy)
        MsgBox("Done!", vbOKOnly)
    End Sub
#End Region


End Class
