' Shows the licensed device interfaces in a list view with their serial settings and a live
' activity status, and opens a detail form for the row the user picks. Load reads the device
' datasets, zeroes the port or blanks the description of rows whose license is off, writes both
' back, then adds one row per licensed device through sbShowSubItems. sbShowStatus starts a
' background thread that probes each licensed device in turn and posts each result to the UI
' thread with BeginInvoke. bStopTest, threadsShouldKeepWorking and tStatusThread are shared by the
' UI and that thread, and bFormLoaded keeps selection events inert until the list is filled.
Option Compare Text
Option Explicit On

Imports BelroVan.Business

#Region "frmFroSysInt"

''' <summary>
''' List form for the device interfaces; it relays LoadMDIChild from the shared
''' reservation-interface detail form to its own listeners.
''' </summary>
Public Class frmFroSysInt


#Region "Variables"
    ''' <summary>
    ''' Set by the caller before the form loads: when True, Load hides both device-server buttons
    ''' and skips the credit card row, and the value is copied onto every frmFroSysIntCR opened from
    ''' the list.
    ''' </summary>
    Public bFO_Interfaces As Boolean
    ''' <summary>
    ''' Detail form chosen in lvDevices_SelectedIndexChanged; it is reset to Nothing on each
    ''' selection, so it is still Nothing when the selected text matches no case.
    ''' </summary>
    Dim frmNewMDI As Form
    ''' <summary>
    ''' Declared WithEvents so that frmSysIntCR_LoadMDIChild can relay the child's LoadMDIChild; it
    ''' holds the most recent reservation-interface form opened.
    ''' </summary>
    Dim WithEvents frmSysIntCR As frmFroSysIntCR
    ''' <summary>
    ''' Row being built by sbShowSubItems; each Select case replaces it, and the sub-item adds after
    ''' the Select append to it.
    ''' </summary>
    Dim lvItem As ListViewItem
    ''' <summary>
    ''' Stop flag read by sbShowStatusStart before each probe; it is cleared in Load and set on
    ''' closing or when a row is selected, so the status thread skips its remaining probes.
    ''' </summary>
    Dim bStopTest As Boolean

    ''' <summary>
    ''' Master interface table (DevID, Description, port, baud, parity, data_bit, stop_bit); Load
    ''' may overwrite port with "0" for unlicensed rows before display.
    ''' </summary>
    Dim mdsDevices As New DataSet()
    ''' <summary>
    ''' Port assignment table; Load blanks the Description of unlicensed rows before saving it back.
    ''' </summary>
    Dim mdsDevicePA As New DataSet()

    ''' <summary>
    ''' Per-interface datasets from DeviceInterface; sbShowSubItems reads only rows with Is_Used = 1
    ''' from them to get the acnt_type shown in the Interface Type column.
    ''' </summary>
    Dim mdsDevice_CA As New DataSet()
    Dim mdsDevice_ICA As New DataSet()
    Dim mdsDevice_CC As New DataSet()
    Dim mdsDevice_PBX As New DataSet()
    Dim mdsDevice_VM As New DataSet()
    Dim mdsDevice_IRM As New DataSet()
    Dim mdsDevice_IC As New DataSet()
    Dim mdsDevice_R As New DataSet()
    Dim mdsDevice_EL As New DataSet()
    Dim mdsDevice_EM As New DataSet()
    ''' <summary>
    ''' Shared by every reservation-interface row; sbShowSubItems separates the rows by their type
    ''' column (CR1, CR2, CRE and so on).
    ''' </summary>
    Dim mdsDevice_CR As New DataSet()
    Dim mdsDevice_MB As New DataSet() 'Mini Bar
    ''' <summary>
    ''' Row of mdsDevices for the device being listed, filtered by DevID.
    ''' </summary>
    Dim mDevView0 As New DataView()
    ''' <summary>
    ''' Row of the device-specific dataset that supplies acnt_type; its Count decides whether a row
    ''' gets any columns beyond the ID.
    ''' </summary>
    Dim mDevView1 As New DataView()
    ''' <summary>
    ''' Set only at the end of Load, because adding list items can raise SelectedIndexChanged, and
    ''' the handler must not stop polling or open forms while the list is still being built.
    ''' </summary>
    Dim bFormLoaded As Boolean = False

    ''' <summary>
    ''' Set by the status thread itself in sbStatusDuh, so it holds whichever status thread started
    ''' last; the closing and selection handlers abort that thread.
    ''' </summary>
    Private tStatusThread As Threading.Thread

#End Region

#Region "Messages"
    ''' <summary>
    ''' Column header texts; Load builds the list columns from these, so any change to them must
    ''' happen before Load runs.
    ''' </summary>
    Public m_sMsg_Interface As String = "Interface"
    Public m_sMsg_ID As String = "ID"
    Public m_sMsg_Interface_Type As String = "Interface Type"
    Public m_sMsg_Port As String = "Port"
    Public m_sMsg_Baud As String = "Baud"
    Public m_sMsg_Parity As String = "Parity"
    Public m_sMsg_Data As String = "Data"
    Public m_sMsg_Stop_Bits As String = "Stop Bits"
    Public m_sMsg_Status As String = "Status"

#End Region

#Region "Construction and Destruction"
    ''' <summary>
    ''' Builds the designer controls before translating them, since TranslateForm works on the
    ''' controls that InitializeComponent creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
    End Sub

#End Region

#Region " Events for clild forms "

    ''' <summary>
    ''' Raised with the arguments that a reservation-interface child sends, so the MDI host can load
    ''' the form it names.
    ''' </summary>
    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)

    ''' <summary>
    ''' Overridable hook through which every LoadMDIChild on this form is raised.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Load parks the form at 2000,2000; the first paint moves it back to the corner, so the form
    ''' appears only once it is ready. Every paint also starts a new status thread, in the Finally
    ''' block, so it runs even when moving the form throws.
    ''' </summary>
    Private Sub frmFroSysInt_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Try
            Me.Top = 0
            Me.Left = 0
        Catch ex As Exception
        Finally
            Call sbShowStatus()
        End Try

    End Sub

    Private Sub frmFroSysInt_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

        ' Stops any probes still queued on the status thread before that thread is aborted.
        bStopTest = True
        bFO_Interfaces = False

        ' Aborts the most recent status thread; aborting a thread blocked in isDevActive ends the
        ' wait at once instead of letting the probe time out.
        tStatusThread.Abort()

    End Sub

    Private Sub frmFroSysInt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Json As New DataSet

        ' The device server button is enabled only when the configured server address matches this
        ' machine's name, compared in upper case, e.g. "pc01" against "PC01" enables it.
        Dim sSrvName As String = CStr(DeviceInterface.GetDevSrv.Tables(0).Rows(0)("ServerIP"))
        Dim lS As String = System.Environment.MachineName
        Dim i As Int32

        If UCase(sSrvName) = UCase(lS) Then
            btnShowDevSRV.Enabled = True
        Else
            btnShowDevSRV.Enabled = False
        End If

        ' Off-screen start position; the Paint handler resets it.
        Me.Top = 2000 'Moves the form off the screen so that it won't be visible when first opened.
        Me.Left = 2000
        bStopTest = False

        ' Each dataset's first table is read below, so each call must return at least one table.
        mdsDevices = Business.Management.GetDeviceInterfaces
        mdsDevice_CA = DeviceInterface.GetDeviceInterface_CA
        mdsDevice_ICA = DeviceInterface.GetDeviceInterface_ICA
        mdsDevice_CC = DeviceInterface.GetDeviceInterface_CC
        mdsDevice_PBX = DeviceInterface.GetDeviceInterface_PBX
        mdsDevice_VM = DeviceInterface.GetDeviceInterface_VM
        mdsDevice_IRM = DeviceInterface.GetDeviceInterface_IRM
        mdsDevice_IC = DeviceInterface.GetDeviceInterface_IC
        mdsDevice_R = DeviceInterface.GetDeviceInterface_R
        mdsDevice_CR = DeviceInterface.GetDeviceInterface_CR("")
        mdsDevicePA = DeviceInterface.GetDevicePA()
        mdsDevice_MB = DeviceInterface.GetDeviceInterface_MB

        '-----------------------------------
        'REMOVE UNLICENCED OPTIONS
        With mdsDevices.Tables(0)
            ' Zeroes the port of every row whose feature is unlicensed; sbShowSubItems then shows
            ' such rows with blank serial columns. The whole row sits in one Try, so if one test
            ' throws (for example on a DBNull Description), the later tests for that row are
            ' skipped.
            For i = 0 To .Rows.Count - 1
                Try

                    ' Option Compare Text at the top of the file makes these Description matches
                    ' case-insensitive.
                    If Not Globals.LicenseKey.CallAcc AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCA Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.ImageCallAcc AndAlso .Rows(i).Item("Description") = Globals.VM_App.sICA Then
                        .Rows(i).Item("port") = "0"
                    End If

                    ' Credit card and revenue management use their own checks
                    ' (CreditCard.IsCCLicensed, EasyRMS.IsRMSActive) instead of a LicenseKey flag.
                    If Not CreditCard.IsCCLicensed AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCC Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.PBX AndAlso .Rows(i).Item("Description") = Globals.VM_App.sPBX Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.VoiceMail AndAlso .Rows(i).Item("Description") = Globals.VM_App.sVM Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.InRoomMovies AndAlso .Rows(i).Item("Description") = Globals.VM_App.sIRM Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.MiniBar AndAlso .Rows(i).Item("Description") = Globals.VM_App.sMB Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.InetCharges AndAlso .Rows(i).Item("Description") = Globals.VM_App.sIC Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.Restaurant AndAlso .Rows(i).Item("Description") = Globals.VM_App.sR Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.EnergyManagement AndAlso .Rows(i).Item("Description") = Globals.VM_App.sEM Then
                        .Rows(i).Item("port") = "0"
                    End If

                    ' Either of the two license flags keeps this interface enabled; the port is
                    ' zeroed only when both are off. The same rule holds for the second flag pair
                    ' below.
                    If Not (Globals.LicenseKey.CRWebLink) AndAlso Not (Globals.LicenseKey.CRWebLinkII) AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRW Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.CRBestWestern1 AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCR1 Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.CRBestWestern2 AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCR2 Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.CRExpedia AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRE Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.CRSynXis AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRY Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.CRTravelClick AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRT Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.CRGenaRes AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRG Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not EasyRMS.IsRMSActive() AndAlso .Rows(i).Item("Description") = Globals.VM_App.sRM Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.CRInnLink AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRI Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not (Globals.LicenseKey.CRSiteMinder) AndAlso Not (Globals.LicenseKey.CRSiteMinder2) AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRS Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.CREZ_Yield AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRZ Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.CRPegasus AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRP Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.CRMakeRes AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRM Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.CRReservIT AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRN Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.CRBelroVan AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRV Then
                        .Rows(i).Item("port") = "0"
                    End If

                    If Not Globals.LicenseKey.CRWindSurfer AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRF Then
                        .Rows(i).Item("port") = "0"
                    End If
                Catch
                End Try
            Next
        End With

        ' Same license rules as the loop above, applied to the port assignment table; here the
        ' Description is blanked instead of the port.
        With mdsDevicePA.Tables(0)
            For i = 0 To .Rows.Count - 1
                Try
                    If Not Globals.LicenseKey.CallAcc AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCA Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.ImageCallAcc AndAlso .Rows(i).Item("Description") = Globals.VM_App.sICA Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not CreditCard.IsCCLicensed AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCC Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.PBX AndAlso .Rows(i).Item("Description") = Globals.VM_App.sPBX Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.VoiceMail AndAlso .Rows(i).Item("Description") = Globals.VM_App.sVM Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.InRoomMovies AndAlso .Rows(i).Item("Description") = Globals.VM_App.sIRM Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.MiniBar AndAlso .Rows(i).Item("Description") = Globals.VM_App.sMB Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.InetCharges AndAlso .Rows(i).Item("Description") = Globals.VM_App.sIC Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.Restaurant AndAlso .Rows(i).Item("Description") = Globals.VM_App.sR Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.EnergyManagement AndAlso .Rows(i).Item("Description") = Globals.VM_App.sEM Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not (Globals.LicenseKey.CRWebLink) AndAlso Not (Globals.LicenseKey.CRWebLinkII) AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRW Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.CRBestWestern1 AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCR1 Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.CRBestWestern2 AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCR2 Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.CRExpedia AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRE Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.CRSynXis AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRY Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.CRTravelClick AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRT Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.CRGenaRes AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRG Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not EasyRMS.IsRMSActive() AndAlso .Rows(i).Item("Description") = Globals.VM_App.sRM Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.CRInnLink AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRI Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not (Globals.LicenseKey.CRSiteMinder) AndAlso Not (Globals.LicenseKey.CRSiteMinder2) AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRS Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.CREZ_Yield AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRZ Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.CRPegasus AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRP Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.CRMakeRes AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRM Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.CRReservIT AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRN Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.CRBelroVan AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRV Then
                        .Rows(i).Item("Description") = ""
                    End If

                    If Not Globals.LicenseKey.CRWindSurfer AndAlso .Rows(i).Item("Description") = Globals.VM_App.sCRF Then
                        .Rows(i).Item("Description") = ""
                    End If
                Catch
                End Try
            Next
        End With
        '-----------------------------------

        Call Globals.Tables.Update(mdsDevices, "DeviceInterfaces")
        ' Hands both modified datasets to Globals.Tables.Update under these table names, so the
        ' license clean-up goes further than the on-screen list.
        Call Globals.Tables.Update(mdsDevicePA, "DevicePortAssignment")

        ' The column order sets the sub-item indexes: 0 is the item text (Interface), 1 ID, 2
        ' type, 3 port, 4 baud, 5 parity, 6 data, 7 stop bits, 8 status. lvDevices_invoke_update
        ' writes to index 8.
        lvDevices.Columns.Add(m_sMsg_Interface, 200, HorizontalAlignment.Left)
        ' Zero width hides the DevID column while keeping its sub-item, so later indexes stay
        ' aligned.
        lvDevices.Columns.Add(m_sMsg_ID, 0, HorizontalAlignment.Left)
        lvDevices.Columns.Add(m_sMsg_Interface_Type, 150, HorizontalAlignment.Left)
        lvDevices.Columns.Add(m_sMsg_Port, 75, HorizontalAlignment.Left)
        lvDevices.Columns.Add(m_sMsg_Baud, 75, HorizontalAlignment.Left)
        lvDevices.Columns.Add(m_sMsg_Parity, 75, HorizontalAlignment.Left)
        lvDevices.Columns.Add(m_sMsg_Data, 75, HorizontalAlignment.Left)
        lvDevices.Columns.Add(m_sMsg_Stop_Bits, 90, HorizontalAlignment.Left)
        lvDevices.Columns.Add(m_sMsg_Status, 75, HorizontalAlignment.Center)

        ' The order of these calls is the order of the rows, e.g. DevID 17 is added before DevID
        ' 11. Each number is matched against the DevID column in sbShowSubItems.
        If Globals.LicenseKey.CallAcc Then
            Call sbShowSubItems(1)
        End If

        If Globals.LicenseKey.ImageCallAcc Then
            Call sbShowSubItems(2)
        End If

        ' In front-office mode the server buttons are hidden and the credit card row is left out.
        ' The status thread still probes CC, but lvDevices_invoke_update finds no matching row and
        ' changes nothing.
        If bFO_Interfaces Then
            btnShowDevSRV.Visible = False
            btnShowDevSRVlog.Visible = False
        Else
            btnShowDevSRV.Visible = True
            btnShowDevSRVlog.Visible = True

            If CreditCard.IsCCLicensed Then
                Call sbShowSubItems(3)
            End If
        End If

        If Globals.LicenseKey.PBX Then
            Call sbShowSubItems(4)
        End If

        If Globals.LicenseKey.VoiceMail Then
            Call sbShowSubItems(5)
        End If

        If Globals.LicenseKey.InRoomMovies Then
            Call sbShowSubItems(6)
        End If

        If Globals.LicenseKey.InetCharges Then
            Call sbShowSubItems(7)
        End If

        If Globals.LicenseKey.Restaurant Then
            Call sbShowSubItems(8)
        End If

        If Globals.LicenseKey.EnergyManagement Then
            Call sbShowSubItems(10)
        End If

        If Globals.LicenseKey.MiniBar Then
            Call sbShowSubItems(12)
        End If

        ' One row serves both license flags of this pair.
        If Globals.LicenseKey.CRWebLink OrElse Globals.LicenseKey.CRWebLinkII Then
            Call sbShowSubItems(17)
        End If

        If Globals.LicenseKey.CRBestWestern1 Then
            Call sbShowSubItems(11)
        End If

        If Globals.LicenseKey.CRBestWestern2 Then
            Call sbShowSubItems(14)
        End If

        If Globals.LicenseKey.CRExpedia Then
            Call sbShowSubItems(15)
        End If

        If Globals.LicenseKey.CRSynXis Then
            Call sbShowSubItems(16)
        End If

        If Globals.LicenseKey.CRTravelClick Then
            Call sbShowSubItems(18)
        End If

        If Globals.LicenseKey.CRGenaRes Then
            Call sbShowSubItems(20)
        End If

        If EasyRMS.IsRMSActive Then
            Call sbShowSubItems(99)
        End If

        If Globals.LicenseKey.CRInnLink Then
            Call sbShowSubItems(21)
        End If
        If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then
            Call sbShowSubItems(22)
        End If

        If Globals.LicenseKey.CREZ_Yield Then
            Call sbShowSubItems(23)
        End If

        If Globals.LicenseKey.CRPegasus Then
            Call sbShowSubItems(24)
        End If

        If Globals.LicenseKey.CRMakeRes Then
            Call sbShowSubItems(25)
        End If

        If Globals.LicenseKey.CRReservIT Then
            Call sbShowSubItems(26)
        End If

        If Globals.LicenseKey.CRBelroVan Then
            Call sbShowSubItems(27)
        End If

        If Globals.LicenseKey.CRWindSurfer Then
            Call sbShowSubItems(28)
        End If

        ' Starts polling only after every row exists, because status updates look rows up by their
        ' text.
        Call sbShowStatus()

        ' From here on, selection changes open detail forms.
        bFormLoaded = True

    End Sub

#End Region

#Region "Methods"    
    ''' <summary>
    ''' Adds one list row for DevID iVal. mDevView0 supplies the serial settings from mdsDevices,
    ''' and mDevView1 the acnt_type from the device's own dataset; both views are disposed at the
    ''' end.
    ''' </summary>
    Private Sub sbShowSubItems(ByVal iVal As Integer)

        System.Diagnostics.Debug.WriteLine("Enter sbDev: " & CStr(iVal))

        ' The DevID filter is built as a quoted string, e.g. iVal 4 gives "DevID = '4'".
        mDevView0 = New DataView(mdsDevices.Tables(0), "DevID = '" & CStr(iVal) & "'", "", DataViewRowState.CurrentRows)
        ' Cases 9, 10 and 99 set no mDevView1, and cases 13 and 19 do nothing here.
        Select Case iVal
            Case 1 'CA
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCA)
                mDevView1 = New DataView(mdsDevice_CA.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)
            Case 2 'ICA
                lvItem = lvDevices.Items.Add(Globals.VM_App.sICA)
                mDevView1 = New DataView(mdsDevice_ICA.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)
            Case 3 'CC
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCC)
                mDevView1 = New DataView(mdsDevice_CC.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)
            Case 4 'PBX
                lvItem = lvDevices.Items.Add(Globals.VM_App.sPBX)
                mDevView1 = New DataView(mdsDevice_PBX.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)
            Case 5 'VM
                lvItem = lvDevices.Items.Add(Globals.VM_App.sVM)
                mDevView1 = New DataView(mdsDevice_VM.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)
            Case 6 'IRM
                lvItem = lvDevices.Items.Add(Globals.VM_App.sIRM)
                mDevView1 = New DataView(mdsDevice_IRM.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)
            Case 7 'IC
                lvItem = lvDevices.Items.Add(Globals.VM_App.sIC)
                mDevView1 = New DataView(mdsDevice_IC.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)
            Case 8 'R
                lvItem = lvDevices.Items.Add(Globals.VM_App.sR)
                mDevView1 = New DataView(mdsDevice_R.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)
            Case 9 'EL
                lvItem = lvDevices.Items.Add(Globals.VM_App.sEL)
            Case 10 'EM
                lvItem = lvDevices.Items.Add(Globals.VM_App.sEM)
            ' Under the Globals.VM_TW flag the "BW " prefix is stripped from the text; the
            ' selection handler and lvDevices_invoke_update both accept the stripped text.
            Case 11 'CR1, CR2 on same port
                If Globals.VM_TW.IsSureStay Then
                    lvItem = lvDevices.Items.Add(Globals.VM_App.sCR1.Replace("BW ", ""))
                Else
                    lvItem = lvDevices.Items.Add(Globals.VM_App.sCR1)
                End If


                ' Both reservation types share mdsDevice_CR and are told apart only by this type
                ' filter.
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CR1'", "", DataViewRowState.CurrentRows)
            Case 12 'MB
                lvItem = lvDevices.Items.Add(Globals.VM_App.sMB)
                mDevView1 = New DataView(mdsDevice_MB.Tables(0), "Is_Used = 1", "", DataViewRowState.CurrentRows)
            Case 13 'CR
            Case 14 'CR2
                If Globals.VM_TW.IsSureStay Then
                    lvItem = lvDevices.Items.Add(Globals.VM_App.sCR2.Replace("BW ", ""))
                Else
                    lvItem = lvDevices.Items.Add(Globals.VM_App.sCR2)
                End If
                
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CR2'", "", DataViewRowState.CurrentRows)
            Case 15 'CRE
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRE)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRE'", "", DataViewRowState.CurrentRows)
            Case 16
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRY)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRY'", "", DataViewRowState.CurrentRows)
            Case 17
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRW)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRW'", "", DataViewRowState.CurrentRows)
            Case 18
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRT)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRT'", "", DataViewRowState.CurrentRows)
            Case 19 'RM
            Case 20
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRG)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRG'", "", DataViewRowState.CurrentRows)
            Case 99
                lvItem = lvDevices.Items.Add(Globals.VM_App.sRM)
            Case 21
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRI)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRI'", "", DataViewRowState.CurrentRows)
            Case 22
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRS)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRS'", "", DataViewRowState.CurrentRows)

            Case 23
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRZ)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRZ'", "", DataViewRowState.CurrentRows)
            Case 24
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRP)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRP'", "", DataViewRowState.CurrentRows)

            Case 25
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRM)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRM'", "", DataViewRowState.CurrentRows)

            Case 26
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRN)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRN'", "", DataViewRowState.CurrentRows)

            Case 27
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRV)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRV'", "", DataViewRowState.CurrentRows)

            Case 28
                lvItem = lvDevices.Items.Add(Globals.VM_App.sCRF)
                mDevView1 = New DataView(mdsDevice_CR.Tables(0), "type = 'CRF'", "", DataViewRowState.CurrentRows)

        End Select

        ' Second column: the hidden DevID.
        lvItem.SubItems.Add(CStr(iVal))

        ' Each branch below leaves the row with nine sub-items (text plus eight columns), which
        ' the Status update at index 8 depends on.
        If mDevView1.Count > 0 Then

            ' If mDevView0 has no row for this DevID, the exception is swallowed and the row keeps
            ' only its text and ID.
            Try

                ' A port of 0 covers both unconfigured devices and the rows zeroed in Load: the
                ' "0" string written there is converted to a number by the late-bound comparison
                ' and matches. Such rows show only their type, plus six blank columns up to and
                ' including Status.
                If mDevView0(0).Item("port") = 0 Then

                    ' For DevIDs 11 and 14 under the Globals.VM_TW flag, the type text is
                    ' rewritten with Replace, just as the item text had its prefix stripped.
                    If (iVal = 11 OrElse iVal = 14) AndAlso Globals.VM_TW.IsSureStay Then
                        lvItem.SubItems.Add(mDevView1(0).Item("acnt_type").Replace("Best Western", "CRS"))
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

                    ' Configured port: the type, then five serial settings, then a blank status,
                    ' which fills indexes 2 to 8.
                    lvItem.SubItems.Add(mDevView1(0).Item("acnt_type"))
                    lvItem.SubItems.Add(mDevView0(0).Item("port"))
                    lvItem.SubItems.Add(mDevView0(0).Item("baud"))
                    lvItem.SubItems.Add(mDevView0(0).Item("parity"))
                    lvItem.SubItems.Add(mDevView0(0).Item("data_bit"))
                    lvItem.SubItems.Add(mDevView0(0).Item("stop_bit"))

                    lvItem.SubItems.Add(" ")

                End If


            Catch

            End Try
        Else
            ' Revenue management has no dataset of its own, so with no mDevView1 rows it gets a
            ' fixed type text and six blanks to reach index 8.
            Select Case iVal
                Case 99 'RM
                    lvItem.SubItems.Add("Revenue Management")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
                    lvItem.SubItems.Add(" ")
            End Select
        End If

        ' The views are rebuilt on each call, so they are disposed before the next call replaces
        ' them.
        mDevView0.Dispose()
        mDevView1.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the detail form for the selected interface. Polling stops first, so no status thread
    ''' keeps updating a list that may be closing.
    ''' </summary>
    Private Sub lvDevices_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvDevices.SelectedIndexChanged
        Dim sDev As String
        If bFormLoaded Then
            bStopTest = True

            tStatusThread.Abort()
            frmNewMDI = Nothing
            ' A change that only clears the selection opens nothing, but polling has already been
            ' stopped.
            If lvDevices.SelectedItems.Count = 0 Then Exit Sub
            ' Dispatch is on the visible row text, i.e. the same Globals.VM_App display strings
            ' that sbShowSubItems used, compared case-insensitively.
            sDev = lvDevices.Items(lvDevices.SelectedItems(0).Index).Text
            Application.DoEvents()
            Select Case sDev
                Case Globals.VM_App.sCA
                    frmNewMDI = New frmFroSysIntCA()
                Case Globals.VM_App.sICA
                    frmNewMDI = New frmFroSysIntICA()
                Case Globals.VM_App.sCC
                    frmNewMDI = New frmFroSysIntCC()
                Case Globals.VM_App.sPBX
                    frmNewMDI = New frmFroSysIntPBX()
                Case Globals.VM_App.sVM
                    frmNewMDI = New frmFroSysIntVM()
                Case Globals.VM_App.sIRM
                    frmNewMDI = New frmFroSysIntIRM()
                Case Globals.VM_App.sIC
                    frmNewMDI = New frmFroSysIntIC()
                Case Globals.VM_App.sR
                    frmNewMDI = New frmFroSysIntR()
                Case Globals.VM_App.sMB
                    frmNewMDI = New frmFroSysIntMB()
                ' Accepts both the full text and the text without "BW ", matching either label
                ' sbShowSubItems may have used.
                Case Globals.VM_App.sCR1, Globals.VM_App.sCR1.Replace("BW ", "") 'CR1
                    ' Every reservation interface reuses frmFroSysIntCR; the Tag tells it which
                    ' type code to handle, and it inherits the front-office flag.
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CR1"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
                Case Globals.VM_App.sCR2, Globals.VM_App.sCR2.Replace("BW ", "") 'CR2
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CR2"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
                Case Globals.VM_App.sCRW 'CRW
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CRW"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
                Case Globals.VM_App.sCRE
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CRE"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
                Case Globals.VM_App.sCRY
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CRY"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
                Case Globals.VM_App.sCRT
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CRT"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
                Case Globals.VM_App.sCRG
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CRG"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
                Case Globals.VM_App.sCRI
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CRI"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
                Case Globals.VM_App.sRM 'RM
                    frmNewMDI = New frmFroSysIntRM()
                Case Globals.VM_App.sCRS
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CRS"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
                Case Globals.VM_App.sCRZ
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CRZ"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
                Case Globals.VM_App.sCRP
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CRP"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
                Case Globals.VM_App.sCRM
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CRM"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
                Case Globals.VM_App.sCRN
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CRN"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
                Case Globals.VM_App.sCRV
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CRV"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
                Case Globals.VM_App.sCRF
                    frmSysIntCR = New frmFroSysIntCR()
                    frmSysIntCR.Tag = "CRF"
                    frmSysIntCR.bFO_Interfaces = Me.bFO_Interfaces
                    frmNewMDI = frmSysIntCR
            End Select

            ' Rows with no matching case, such as energy management, leave frmNewMDI as Nothing,
            ' and nothing opens.
            If frmNewMDI IsNot Nothing Then
                With frmNewMDI
                    .SuspendLayout()
                    ' The child joins the same MDI parent as this form and fills the client area.
                    .MdiParent = MdiParent
                    .BringToFront()
                    .Show()
                    .Dock = DockStyle.Fill
                    .ResumeLayout()
                    ' Every other detail form replaces this list by closing it. When the child's
                    ' Name is "frmFroSysIntCR" the list stays open, and with it the handler that
                    ' relays that child's LoadMDIChild.
                    If Not frmNewMDI.Name = "frmFroSysIntCR" Then Call Me.Close()
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes each form in MdiChildren.
    ''' </summary>
    Private Sub CloseMDIChildForms()
        'Close all child forms of the parent
        Dim f As Form
        For Each f In MdiChildren
            f.Close()
        Next
    End Sub

    ''' <summary>
    ''' Starts a new thread named "Show Status" on each call; SetSubIteminlvDevices checks that
    ''' name. Resetting threadsShouldKeepWorking here undoes an earlier Deactivate.
    ''' </summary>
    Private Sub sbShowStatus()
        threadsShouldKeepWorking = True
        Dim ts As New Threading.ThreadStart(AddressOf sbStatusDuh)
        Dim TestThread As New Threading.Thread(ts)
        TestThread.Name = "Show Status"
        TestThread.Start()
    End Sub

    ''' <summary>
    ''' Thread body: records itself in tStatusThread so the UI can abort it, then probes each
    ''' licensed device one after another. Each probe goes through the stop check in
    ''' sbShowStatusStart, so a stop takes effect before the next device.
    ''' </summary>
    Private Sub sbStatusDuh()
        tStatusThread = System.Threading.Thread.CurrentThread

        If Globals.LicenseKey.CallAcc Then
            Call sbShowStatusStart("CA")
        End If

        If Globals.LicenseKey.ImageCallAcc Then
            Call sbShowStatusStart("ICA")
        End If

        If CreditCard.IsCCLicensed Then
            Call sbShowStatusStart("CC")
        End If

        If Globals.LicenseKey.PBX Then
            Call sbShowStatusStart("PBX")
        End If

        If Globals.LicenseKey.VoiceMail Then
            Call sbShowStatusStart("VM")
        End If

        If Globals.LicenseKey.InRoomMovies Then
            Call sbShowStatusStart("IRM")
        End If

        If Globals.LicenseKey.InetCharges Then
            Call sbShowStatusStart("IC")
        End If

        If Globals.LicenseKey.Restaurant Then
            Call sbShowStatusStart("R")
        End If

        If Globals.LicenseKey.EnergyManagement Then
            Call sbShowStatusStart("EM")
        End If

        If Globals.LicenseKey.CRBestWestern1 Then
            Call sbShowStatusStart("CR1")
        End If

        If Globals.LicenseKey.CRBestWestern2 Then
            Call sbShowStatusStart("CR2")
        End If

        If Globals.LicenseKey.CRSynXis Then
            Call sbShowStatusStart("CRY")
        End If

        If Globals.LicenseKey.CRExpedia Then
            Call sbShowStatusStart("CRE")
        End If

        If Globals.LicenseKey.CRTravelClick Then
            Call sbShowStatusStart("CRT")
        End If

        If Globals.LicenseKey.CRGenaRes Then
            Call sbShowStatusStart("CRG")
        End If

        ' Uses the same revenue management check as Load, so status and row stay in step.
        If EasyRMS.IsRMSActive Then
            Call sbShowStatusStart("RM")
        End If

        If Globals.LicenseKey.CRInnLink Then
            Call sbShowStatusStart("CRI")
        End If

        ' Same either-flag rule as the row for this interface.
        If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then
            Call sbShowStatusStart("CRS")
        End If

        If Globals.LicenseKey.CREZ_Yield Then
            Call sbShowStatusStart("CRZ")
        End If

        If Globals.LicenseKey.CRPegasus Then
            Call sbShowStatusStart("CRP")
        End If
        If Globals.LicenseKey.CRMakeRes Then
            Call sbShowStatusStart("CRM")
        End If

        If Globals.LicenseKey.CRReservIT Then
            Call sbShowStatusStart("CRN")
        End If

        If Globals.LicenseKey.CRBelroVan Then
            Call sbShowStatusStart("CRV")
        End If

        If Globals.LicenseKey.CRWindSurfer Then
            Call sbShowStatusStart("CRF")
        End If

    End Sub

    ''' <summary>
    ''' Checked before each probe: once bStopTest or the device server's ShutdownSocket is set, the
    ''' remaining probes are skipped.
    ''' </summary>
    Private Sub sbShowStatusStart(ByVal sDev As String)
        If bStopTest Or Globals.DeviceServer.ShutdownSocket Then Exit Sub

        Call sbShowStatusThread(sDev)
    End Sub

    ''' <summary>
    ''' Asks the device server whether the device is active, with 1000 passed as the second
    ''' argument. It then maps the short code to the display text that lvDevices_invoke_update
    ''' matches against row text, e.g. "CR1" becomes sCR1.
    ''' </summary>
    Private Sub sbShowStatusThread(ByVal sDev As String)
        Dim bReturn As Boolean

        ' If the probe throws, bReturn keeps its default of False, and the device is shown as
        ' inactive.
        Try
            bReturn = Globals.DeviceServer.isDevActive(sDev, 1000)
        Catch ex As System.Exception
        End Try

        Select Case sDev
            Case "CA"
                Call sbShowStatusActive(Globals.VM_App.sCA, bReturn)
            Case "ICA"
                Call sbShowStatusActive(Globals.VM_App.sICA, bReturn)
            Case "CC"
                Call sbShowStatusActive(Globals.VM_App.sCC, bReturn)
            Case "PBX"
                Call sbShowStatusActive(Globals.VM_App.sPBX, bReturn)
            Case "VM"
                Call sbShowStatusActive(Globals.VM_App.sVM, bReturn)
            Case "IRM"
                Call sbShowStatusActive(Globals.VM_App.sIRM, bReturn)
            Case "IC"
                Call sbShowStatusActive(Globals.VM_App.sIC, bReturn)
            Case "R"
                Call sbShowStatusActive(Globals.VM_App.sR, bReturn)
            Case "EM"
                Call sbShowStatusActive(Globals.VM_App.sEM, bReturn)
            Case "MB"
                Call sbShowStatusActive(Globals.VM_App.sMB, bReturn)
            Case "CR1"
                Call sbShowStatusActive(Globals.VM_App.sCR1, bReturn)
            Case "CR2"
                Call sbShowStatusActive(Globals.VM_App.sCR2, bReturn)
            Case "CRE"
                Call sbShowStatusActive(Globals.VM_App.sCRE, bReturn)
            Case "CRY"
                Call sbShowStatusActive(Globals.VM_App.sCRY, bReturn)
            Case "CRT"
                Call sbShowStatusActive(Globals.VM_App.sCRT, bReturn)
            Case "CRG"
                Call sbShowStatusActive(Globals.VM_App.sCRG, bReturn)
            Case "CRI"
                Call sbShowStatusActive(Globals.VM_App.sCRI, bReturn)
            Case "CRF"
                Call sbShowStatusActive(Globals.VM_App.sCRF, bReturn)
            Case "CRS"
                Call sbShowStatusActive(Globals.VM_App.sCRS, bReturn)
            Case "CRZ"
                Call sbShowStatusActive(Globals.VM_App.sCRZ, bReturn)
            Case "CRP"
                Call sbShowStatusActive(Globals.VM_App.sCRP, bReturn)
            Case "CRM"
                Call sbShowStatusActive(Globals.VM_App.sCRM, bReturn)
            Case "CRN"
                Call sbShowStatusActive(Globals.VM_App.sCRN, bReturn)
            Case "CRV"
                Call sbShowStatusActive(Globals.VM_App.sCRV, bReturn)
            Case "RM"
                Call sbShowStatusActive(Globals.VM_App.sRM, bReturn)
            Case "CRW"
                Call sbShowStatusActive(Globals.VM_App.sCRW, bReturn)
        End Select

    End Sub


    'SetSubIteminlvDevices( sDev,  bStatus ).
    'Parameters:
    '---------------
    'sDev: device
    'bStatus: status
    'Remarks:
    '----------------
    'Sets the status of the device in listview lvDevices
    '

    Public Sub SetSubIteminlvDevices(ByVal sDev As String, ByVal bStatus As Boolean)

        ' After Deactivate clears threadsShouldKeepWorking, a status thread that reaches this
        ' point aborts itself. The abort exception is raised again when the Catch block ends, so
        ' the thread still stops, and its status update is never posted.
        If Not threadsShouldKeepWorking And Threading.Thread.CurrentThread.Name = "Show Status" Then
            Try
                Threading.Thread.CurrentThread.Abort()

            Catch ex As Exception
            End Try
        End If

        ' BeginInvoke posts the update to the list view's UI thread and returns without waiting,
        ' so the probe loop moves to the next device at once.
        Try
            Dim uiupdate As New d_lvDevices_invoke_update(AddressOf lvDevices_invoke_update)
            lvDevices.BeginInvoke(uiupdate, New Object() {sDev, bStatus})
        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Signature used to marshal a status update onto the UI thread.
    ''' </summary>
    Public Delegate Sub d_lvDevices_invoke_update(ByVal sDev As String, ByVal bStatus As Boolean)


    'lvDevices_invoke_update(sDev, bStatus ).
    'Parameters:
    '---------------
    'sDev: device
    'bStatus: status
    'Remarks:
    '----------------
    'Sets the status of the device in listview lvDevices
    '

    Sub lvDevices_invoke_update(ByVal sDev As String, ByVal bStatus As Boolean)

        ' Strips the prefix in the same way sbShowSubItems did for the row text, so "BW " labels
        ' still match under the Globals.VM_TW flag.
        If Globals.VM_TW.IsSureStay Then
            sDev = sDev.Replace("BW ", "")
        End If

        With lvDevices
            ' Finds the first row whose text matches the device; with no match nothing changes,
            ' e.g. a CC status while the CC row is hidden.
            For j As Int32 = 0 To .Items.Count - 1

                If .Items(j).Text = sDev Then

                    If bStatus Then
                        .Items(j).ForeColor = Color.Green
                        ' Index 8 is the Status column set up in Load, which every row built by
                        ' sbShowSubItems reaches.
                        .Items(j).SubItems(8).Text = "Active"
                    Else
                        .Items(j).ForeColor = Color.Red
                        .Items(j).SubItems(8).Text = "-----"
                    End If

                    Exit For

                End If
            Next
        End With


    End Sub

    ''' <summary>
    ''' Swallows any failure in marshalling the update, so one device's error does not stop the
    ''' probes for the devices after it.
    ''' </summary>
    Private Sub sbShowStatusActive(ByVal sDev As String, ByVal bStatus As Boolean)
        Try
            Call SetSubIteminlvDevices(sDev, bStatus)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sends the showDevSrv code with an empty payload; the button works only on the machine Load
    ''' found to be the device server.
    ''' </summary>
    Private Sub btnShowDevSRV_Click(sender As Object, e As EventArgs) Handles btnShowDevSRV.Click
        Globals.DeviceServer.sbSend(enFNCodesToSRV.showDevSrv, "")
    End Sub

    Private Sub btnShowDevSRVlog_Click(sender As Object, e As EventArgs) Handles btnShowDevSRVlog.Click
        Dim frmSrv As New frmSetIntAccMon

        ' Log file path for the "SRV" code from the device server.
        frmSrv.LogFileName = Globals.DeviceServer.LogFilePath("SRV", True)

        ' Modal with this form as owner, so the list is blocked until the log viewer closes.
        frmSrv.ShowDialog(Me)


    End Sub


    ''' <summary>
    ''' Cleared when the form is deactivated and set again by each sbShowStatus call; status threads
    ''' read it in SetSubIteminlvDevices.
    ''' </summary>
    Public threadsShouldKeepWorking As Boolean

    ''' <summary>
    ''' Losing focus makes status threads stop themselves at their next update.
    ''' </summary>
    Private Sub frmFroSysInt_Deactivate(sender As Object, e As EventArgs) Handles MyBase.Deactivate
        threadsShouldKeepWorking = False
    End Sub

#End Region

    ''' <summary>
    ''' Forwards the child's request unchanged, so listeners of this form receive it as if this form
    ''' had raised it.
    ''' </summary>
    Private Sub frmSysIntCR_LoadMDIChild(ByVal sender As Object, ByVal e As BelroVan.MDIChildEventArgs) Handles frmSysIntCR.LoadMDIChild
        Call Me.ChildFormRaiseEvent(e)
    End Sub
End Class
#End Region
