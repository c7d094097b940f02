' Records lost items, with their lot number, the room or public place where each was found, guest
' contact details, up to four key items and a description, plus who found, filed and claimed each
' one. Load fills the four combos, resets the controls into insert mode with the next lot number,
' and caches the records in mdtLosFou_All. Setting LotNumID switches to modify mode and fills the
' controls from that cached table; a record that already has a claimant becomes view-only. Save
' validates the input, then adds or edits a row in mdtLosFou_All, writes it through UpdateDT,
' accepts the changes and clears the form. The shared flag m_bLoading must be set while code
' changes controls, so that the radio and room handlers do not react.
Option Compare Text
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Globals
Imports BelroVan.Business
Imports BelroVan.Business.HSKP
Imports System.ComponentModel

Public Class frmHSKP_LosFou
    ''' <summary>
    ''' Validation and save messages are public fields, so a caller can replace the text before the
    ''' form uses it.
    ''' </summary>
    Public m_sMsg_Please_Indicate_Who_Found_This_Item As String = "Please indicate who found this item."
    Public m_sMsg_Please_Enter_1_Or_More_lost_items As String = "Please enter 1 or more lost items."
    Public m_sMsg_Please_Select_A_Room As String = "Please select a room."
    Public m_sMsg_Please_Enter_Guest_First_And_Last_Name As String = "Please enter guest first and last name."
    Public m_sMsg_Please_Enter_A_Location As String = "Please enter a location."
    ''' <summary>
    ''' The next lot number is appended to this text, so with 121 the user sees "Lot Number will be
    ''' 121".
    ''' </summary>
    Public m_sMsg_Lot_Number_Will_Be As String = "Lot Number will be "
    Public m_sMsg_Invalid_Email_Address As String = "Invalid Email Address!"
    ''' <summary>
    ''' Holds the last value given to LotNumID. The getter returns m_iCurrentLotNum instead, which
    ''' ClearForm resets to 0 after every save or cancel.
    ''' </summary>
    Dim iLotNumID As Integer
    ''' <summary>
    ''' Setting the lot number opens that record for editing. PopulateForm searches mdtLosFou_All,
    ''' so the record is found only after Load has filled that table.
    ''' </summary>
    Public Property LotNumID() As Integer
        Get
            Return m_iCurrentLotNum
        End Get
        Set(ByVal value As Integer)
            ' The mode is set before PopulateForm runs because PopulateForm reads it to decide
            ' whether to show the claim button, and may change it to VIEWONLY.
            m_eMode = eMode.MODIFY
            iLotNumID = value
            m_iCurrentLotNum = iLotNumID
            PopulateForm(m_iCurrentLotNum)
        End Set
    End Property
    '-------------- ARRAY LISTS ---------------------------
    Private mdtLosFou_Search As New DataTable
    ''' <summary>
    ''' mdtLosFou_All holds every record. New rows are added to it and edited in place, and the
    ''' whole table is passed to UpdateDT, so its rows must stay in step with the database.
    ''' </summary>
    Private mdtLosFou_All As New DataTable("HSKPLostFound")
    ''' <summary>
    ''' Each combo list gets a blank entry with ID 0 at index 0, so SelectedIndex 0 or SelectedValue
    ''' 0 means that nothing is chosen.
    ''' </summary>
    Private marrRoom As ArrayList
    Private marrFiledBy As ArrayList
    Private marrClaimedBy As ArrayList
    Private marrFoundBy As ArrayList
    ''' <summary>
    ''' The lot number is fetched for display in ClearForm and then reset to 0 there; StoreNewDTRow
    ''' fetches it again when the record is saved.
    ''' </summary>
    Private m_iNextLotNum As Integer
    ''' <summary>
    ''' This is 0 in insert mode; otherwise it is the lot number of the record on screen, which
    ''' UpdateDTChanges uses to find its row.
    ''' </summary>
    Private m_iCurrentLotNum As Integer
    ''' <summary>
    ''' True while code is filling or clearing controls. The radio and room handlers check it, so
    ''' programmatic changes do not toggle fields or prefill guest data.
    ''' </summary>
    Private m_bLoading As Boolean
    Private m_eMode As eMode
    ''' <summary>
    ''' Save dispatches on this mode: INSERT adds a row and MODIFY edits the current row. VIEWONLY,
    ''' which is set for a claimed record, saves nothing.
    ''' </summary>
    Private Enum eMode
        INSERT = 0
        MODIFY
        VIEWONLY
    End Enum
    ''' <summary>
    ''' Translation runs after InitializeComponent because it works on controls that only exist once
    ''' the designer code has created them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Globals.Translate.TranslateForm(Me)
    End Sub
#Region " Procedures and Functions "
    ''' <summary>
    ''' Fills all four combos, not just the room combo. Each list comes from BuildComboArray, using
    ''' a table or view, a display column and an ID column; the employee lists are filtered to
    ''' StatusActive=1. Each list then gets a blank entry at index 0. ClearForm sets SelectedIndex
    ''' 0, so it relies on these lists already being in place.
    ''' </summary>
    Private Sub fillCboRoom()
        marrRoom = Utility.BuildComboArray("Room", "RoomNumber", "RoomID", "", "", "", "", True)
        marrRoom.Insert(0, New ComboArray("", 0))
        With Me.cboRoom
            .DataSource = marrRoom
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
        AddHandler cboRoom.KeyDown, AddressOf ComboKeyDown
        ' Filed-by and claimed-by come from vw_VM_Employee, while found-by comes from
        ' vw_VM_HSKPMaid. All three show Name and use EmployeeID as the value.
        marrFiledBy = Utility.BuildComboArray("vw_VM_Employee", "Name", "EmployeeID", "", "", "StatusActive=1", "", True)
        marrFiledBy.Insert(0, New ComboArray("", 0))
        With Me.cboFiledBy
            .DataSource = marrFiledBy
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
        marrFoundBy = Utility.BuildComboArray("vw_VM_HSKPMaid", "Name", "EmployeeID", "", "", "StatusActive=1", "", True)
        marrFoundBy.Insert(0, New ComboArray("", 0))
        With Me.cboFoundBy
            .DataSource = marrFoundBy
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
        marrClaimedBy = Utility.BuildComboArray("vw_VM_Employee", "Name", "EmployeeID", "", "", "StatusActive=1", "", True)
        marrClaimedBy.Insert(0, New ComboArray("", 0))
        With Me.cboClaimedBy
            .DataSource = marrClaimedBy
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With
        AddHandler cboFiledBy.KeyDown, AddressOf ComboKeyDown
        AddHandler cboFoundBy.KeyDown, AddressOf ComboKeyDown
        AddHandler cboClaimedBy.KeyDown, AddressOf ComboKeyDown
    End Sub
#End Region
#Region "Cntrls"
    ''' <summary>
    ''' Choosing a public location enables the location box and disables the room combo. This is
    ''' skipped while loading, because PopulateForm and ClearForm set the radios themselves and then
    ''' lock or unlock the controls directly.
    ''' </summary>
    Private Sub rbYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbYes.CheckedChanged
        If m_bLoading Then Exit Sub
        If rbYes.Checked Then
            txtLocation.Enabled = True
            txtLocation.BackColor = Color.White
            cboRoom.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Choosing a room enables the room combo and greys the location box with the frozen-column
    ''' colour.
    ''' </summary>
    Private Sub rbNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNo.CheckedChanged
        If m_bLoading Then Exit Sub
        If rbNo.Checked Then
            cboRoom.Enabled = True
            txtLocation.Enabled = False
            txtLocation.BackColor = Utility.GridFrozenColColor
        End If
    End Sub
    ''' <summary>
    ''' Each button swaps between a translated image on mouse enter and its _G or _g variant on
    ''' mouse leave, which gives a hover highlight.
    ''' </summary>
    Private Sub btnPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.MouseEnter
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPrint")
    End Sub

    Private Sub btnPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPrint_G")
    End Sub

    Private Sub btnClaim_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClaim.MouseEnter
        btnClaim.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbClaim")
    End Sub

    Private Sub btnClaim_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClaim.MouseLeave
        btnClaim.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbClaim_g")
    End Sub

    Private Sub btnSave_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.MouseEnter
        btnSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox")
    End Sub

    Private Sub btnSave_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.MouseLeave
        btnSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
    End Sub

    Private Sub btnCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub btnCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub
#End Region
    ''' <summary>
    ''' The search table covers one year back from AccountingTimeStamp up to that time, with an
    ''' empty filter. The full table is fetched with an empty filter and given its table name back
    ''' after the reload.
    ''' </summary>
    Private Sub PopulateDataOnMe()
        mdtLosFou_Search = HSKPLostFoundSearch(AccountingTimeStamp.AddYears(-1), AccountingTimeStamp, "")
        mdtLosFou_All = HSKPLostFound("")
        mdtLosFou_All.TableName = "HSKPLostFound"
    End Sub
    ''' <summary>
    ''' The steps run in order. The picker formats are set first. The combos must be filled before
    ''' ClearForm selects index 0. The record table is loaded last, and m_bLoading stays true
    ''' throughout so that no handler reacts.
    ''' </summary>
    Private Sub frmHSKP_LosFou_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bLoading = True
        dtClaimedBy.Format = DateTimePickerFormat.Custom
        ' The application's short date format is joined with 24-hour hours and minutes, so
        ' "dd/MM/yyyy" becomes "dd/MM/yyyy HH:mm".
        dtClaimedBy.CustomFormat = VM_Date.VM_DateInfo.dtShortFormat & " HH:mm"
        dtClaimedBy.CustomFormat = dtClaimedBy.CustomFormat
        dtFoundBy.Format = DateTimePickerFormat.Custom
        dtFoundBy.CustomFormat = VM_Date.VM_DateInfo.dtShortFormat & " HH:mm"
        dtFoundBy.CustomFormat = dtFoundBy.CustomFormat
        dtFiledBy.Format = DateTimePickerFormat.Custom
        dtFiledBy.CustomFormat = VM_Date.VM_DateInfo.dtShortFormat & " HH:mm"
        dtFiledBy.CustomFormat = dtFoundBy.CustomFormat
        fillCboRoom()
        ClearForm()
        PopulateDataOnMe()
        ' These values replace the ServerTimeStamp values that ClearForm just set, so a new record
        ' starts with the accounting time.
        Dim dtLocalTime As DateTime = AccountingTimeStamp()
        dtClaimedBy.Value = dtLocalTime
        dtFoundBy.Value = dtLocalTime
        m_bLoading = False
    End Sub
    ''' <summary>
    ''' Scans mdtLosFou_All row by row for a LotNumberID equal to the argument and copies each
    ''' column into its control; a DBNull column becomes empty text. If no row matches, the controls
    ''' keep their current values, but the locking and button rules after the loop still apply.
    ''' </summary>
    Private Sub PopulateForm(ByVal iLotNumber As Integer)
        m_bLoading = True
        Dim iCtr As Integer
        While iCtr < mdtLosFou_All.Rows.Count
            If CType(mdtLosFou_All.Rows(iCtr).Item("LotNumberID"), Integer) = iLotNumber Then
                m_iCurrentLotNum = iLotNumber
                ' With no PublicArea value, RoomID decides the mode: a room gives room mode with
                ' that room selected, and otherwise the record is shown as a public location, with
                ' PublicLocation or blank text.
                If mdtLosFou_All.Rows(iCtr).Item("PublicArea") Is System.Convert.DBNull Then
                    rbNo.Checked = True
                    txtLocation.Text = String.Empty
                    If Not mdtLosFou_All.Rows(iCtr).Item("RoomID") Is System.Convert.DBNull Then
                        ' Assigns the room only when it differs from the current selection, so the
                        ' combo is not reset to the value it already has.
                        If cboRoom.SelectedValue <> CType(mdtLosFou_All.Rows(iCtr).Item("RoomID"), Integer) Then
                            cboRoom.SelectedValue = CType(mdtLosFou_All.Rows(iCtr).Item("RoomID"), Integer)
                        End If
                    Else
                        If Not mdtLosFou_All.Rows(iCtr).Item("PublicLocation") Is System.Convert.DBNull Then
                            rbYes.Checked = True
                            txtLocation.Text = CType(mdtLosFou_All.Rows(iCtr).Item("PublicLocation"), String)
                            cboRoom.SelectedIndex = 0
                        Else
                            rbYes.Checked = True
                            txtLocation.Text = ""
                            cboRoom.SelectedIndex = 0
                        End If
                    End If
                    ' The lot number box shows the stored ID rather than a newly fetched number.
                    txtLotNum.Text = CType(mdtLosFou_All.Rows(iCtr).Item("LotNumberID"), Integer)
                    If mdtLosFou_All.Rows(iCtr).Item("LastName") Is System.Convert.DBNull Then
                        txtLName.Text = String.Empty
                    Else
                        txtLName.Text = CType(mdtLosFou_All.Rows(iCtr).Item("LastName"), String)
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("FirstName") Is System.Convert.DBNull Then
                        txtFName.Text = String.Empty
                    Else
                        txtFName.Text = CType(mdtLosFou_All.Rows(iCtr).Item("FirstName"), String)
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("Addr1") Is System.Convert.DBNull Then
                        txtAdd1.Text = String.Empty
                    Else
                        txtAdd1.Text = CType(mdtLosFou_All.Rows(iCtr).Item("Addr1"), String)
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("Addr2") Is System.Convert.DBNull Then
                        txtAdd2.Text = String.Empty
                    Else
                        txtAdd2.Text = CType(mdtLosFou_All.Rows(iCtr).Item("Addr2"), String)
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("City") Is System.Convert.DBNull Then
                        txtCity.Text = String.Empty
                    Else
                        txtCity.Text = CType(mdtLosFou_All.Rows(iCtr).Item("City"), String)
                    End If
                    ' A single box holds either a state or a country; State is shown when present,
                    ' and otherwise Country.
                    If mdtLosFou_All.Rows(iCtr).Item("State") Is System.Convert.DBNull Then
                        If mdtLosFou_All.Rows(iCtr).Item("Country") Is System.Convert.DBNull Then
                            txtStaOrCntry.Text = String.Empty
                        Else
                            txtStaOrCntry.Text = CType(mdtLosFou_All.Rows(iCtr).Item("Country"), String)
                        End If
                    Else
                        txtStaOrCntry.Text = CType(mdtLosFou_All.Rows(iCtr).Item("State"), String)
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("Zip") Is System.Convert.DBNull Then
                        txtZip.Text = String.Empty
                    Else
                        txtZip.Text = CType(mdtLosFou_All.Rows(iCtr).Item("Zip"), String)
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("CountryCode") Is System.Convert.DBNull Then
                        txtPhoCntryCode.Text = String.Empty
                    Else
                        txtPhoCntryCode.Text = CType(mdtLosFou_All.Rows(iCtr).Item("CountryCode"), String)
                    End If
                    ' One AreaCode column feeds both the phone and the fax area code boxes.
                    If mdtLosFou_All.Rows(iCtr).Item("AreaCode") Is System.Convert.DBNull Then
                        txtPhoAreCode.Text = String.Empty
                        txtFxAreCode.Text = String.Empty
                    Else
                        txtPhoAreCode.Text = CType(mdtLosFou_All.Rows(iCtr).Item("AreaCode"), String)
                        txtFxAreCode.Text = CType(mdtLosFou_All.Rows(iCtr).Item("AreaCode"), String)
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("Telephone") Is System.Convert.DBNull Then
                        txtPhone.Text = String.Empty
                    Else
                        ' Shows the first iTelephonePart2 characters, a dash and the last
                        ' iTelephonePart3 characters. With 3 and 4, "5551234" shows as "555-1234",
                        ' and "55512345" shows as "555-2345", so characters between the two parts
                        ' are not shown. Shorter values are shown unchanged.
                        If CType(mdtLosFou_All.Rows(iCtr).Item("Telephone"), String).Length >= VM_App.iTelephonePart2 + VM_App.iTelephonePart3 Then
                            txtPhone.Text = Strings.Left(CType(mdtLosFou_All.Rows(iCtr).Item("Telephone"), String), VM_App.iTelephonePart2) & "-" & Strings.Right(CType(mdtLosFou_All.Rows(iCtr).Item("Telephone"), String), VM_App.iTelephonePart3)
                        Else
                            txtPhone.Text = CType(mdtLosFou_All.Rows(iCtr).Item("Telephone"), String)
                        End If
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("TelExt") Is System.Convert.DBNull Then
                        txtPhoneExt.Text = String.Empty
                    Else
                        txtPhoneExt.Text = CType(mdtLosFou_All.Rows(iCtr).Item("TelExt"), String)
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("Fax") Is System.Convert.DBNull Then
                        txtFax.Text = String.Empty
                    Else
                        ' Fax uses the same split-and-dash display as the telephone number.
                        If CType(mdtLosFou_All.Rows(iCtr).Item("Fax"), String).Length >= VM_App.iTelephonePart2 + VM_App.iTelephonePart3 Then
                            txtFax.Text = Strings.Left(CType(mdtLosFou_All.Rows(iCtr).Item("Fax"), String), VM_App.iTelephonePart2) & "-" & Strings.Right(CType(mdtLosFou_All.Rows(iCtr).Item("Fax"), String), VM_App.iTelephonePart3)
                        Else
                            txtFax.Text = CType(mdtLosFou_All.Rows(iCtr).Item("Fax"), String)
                        End If
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("FaxExt") Is System.Convert.DBNull Then
                        txtFaxExt.Text = String.Empty
                    Else
                        txtFaxExt.Text = CType(mdtLosFou_All.Rows(iCtr).Item("FaxExt"), String)
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("Email") Is System.Convert.DBNull Then
                        txtEmail.Text = String.Empty
                    Else
                        txtEmail.Text = CType(mdtLosFou_All.Rows(iCtr).Item("Email"), String)
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("KeyItem1") Is System.Convert.DBNull Then
                        txtKeyItem1.Text = String.Empty
                    Else
                        txtKeyItem1.Text = CType(mdtLosFou_All.Rows(iCtr).Item("KeyItem1"), String)
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("KeyItem2") Is System.Convert.DBNull Then
                        txtkeyItem2.Text = String.Empty
                    Else
                        txtkeyItem2.Text = CType(mdtLosFou_All.Rows(iCtr).Item("KeyItem2"), String)
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("KeyItem3") Is System.Convert.DBNull Then
                        txtKeyItem3.Text = String.Empty
                    Else
                        txtKeyItem3.Text = CType(mdtLosFou_All.Rows(iCtr).Item("KeyItem3"), String)
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("KeyItem4") Is System.Convert.DBNull Then
                        txtKeyItem4.Text = String.Empty
                    Else
                        txtKeyItem4.Text = CType(mdtLosFou_All.Rows(iCtr).Item("KeyItem4"), String)
                    End If
                    If mdtLosFou_All.Rows(iCtr).Item("GeneralDescription") Is System.Convert.DBNull Then
                        txtGenDes.Text = String.Empty
                    Else
                        txtGenDes.Text = CType(mdtLosFou_All.Rows(iCtr).Item("GeneralDescription"), String)
                    End If
                    ' Found-by and filed-by are shown but locked, so neither can change after
                    ' insert. The filed-by picker also shows FoundDate.
                    Dim iTempID As Integer
                    iTempID = CType(mdtLosFou_All.Rows(iCtr).Item("ItemFoundByID"), Integer)
                    cboFoundBy.SelectedValue = iTempID
                    cboFoundBy.Visible = True
                    cboFoundBy.Enabled = False
                    dtFoundBy.Value = CType(mdtLosFou_All.Rows(iCtr).Item("FoundDate"), Date)
                    dtFoundBy.Visible = True
                    dtFoundBy.Enabled = False
                    iTempID = CType(mdtLosFou_All.Rows(iCtr).Item("ReportFiledByID"), Integer)
                    cboFiledBy.SelectedValue = iTempID
                    cboFiledBy.Visible = True
                    cboFiledBy.Enabled = False
                    dtFiledBy.Value = CType(mdtLosFou_All.Rows(iCtr).Item("FoundDate"), Date)
                    dtFiledBy.Visible = True
                    dtFiledBy.Enabled = False
                    ' A claimant on the record makes it view-only, and SetReadOnlyMode(True) is
                    ' applied after the loop.
                    If mdtLosFou_All.Rows(iCtr).Item("ClaimedByID") Is System.Convert.DBNull Then
                        cboClaimedBy.SelectedValue = 0
                    Else
                        iTempID = CType(mdtLosFou_All.Rows(iCtr).Item("ClaimedByID"), Integer)
                        cboClaimedBy.SelectedValue = iTempID
                        m_eMode = eMode.VIEWONLY
                    End If
                    ' An unclaimed record shows the claim button only in MODIFY mode; the claim
                    ' picker then holds the current accounting time, ready for a claim.
                    If mdtLosFou_All.Rows(iCtr).Item("ClaimedDate") Is System.Convert.DBNull Then
                        dtClaimedBy.Value = AccountingTimeStamp()
                        dtClaimedBy.Visible = False
                        If m_eMode = eMode.MODIFY Then
                            btnClaim.Enabled = True
                            btnClaim.Visible = True
                        Else
                            btnClaim.Enabled = False
                            btnClaim.Visible = False
                        End If

                    Else
                        dtClaimedBy.Value = CType(mdtLosFou_All.Rows(iCtr).Item("ClaimedDate"), Date)
                        dtClaimedBy.Visible = True
                        btnClaim.Enabled = False
                        btnClaim.Visible = False
                    End If
                    cboClaimedBy.Enabled = False
                    dtClaimedBy.Enabled = False
                    ' Jumping the counter to the row count ends the loop after the first match.
                    iCtr = mdtLosFou_All.Rows.Count
                End If
            End If
            iCtr += 1
        End While

        ' SetReadOnlyMode(False) shows btnClaim and btnSave and hides Print, so the lines after it
        ' override its Print setting.
        If m_eMode = eMode.VIEWONLY Then
            SetReadOnlyMode(True)
        Else
            SetReadOnlyMode(False)
        End If

        ' The location controls are locked in every mode after loading, so neither the room nor
        ' the public location of an existing record can be changed here.
        cboRoom.Enabled = False
        txtLocation.Enabled = False
        rbNo.Enabled = False
        rbYes.Enabled = False

        ' Print is shown for any loaded record, even in modify mode, which SetReadOnlyMode(False)
        ' would otherwise hide.
        btnPrint.Enabled = True
        btnPrint.Visible = True
        m_bLoading = False
    End Sub

    ''' <summary>
    ''' Toggles the direct children of GroupBox2 and GroupBox3. Text boxes become read-only, so
    ''' their text can still be selected and copied; every other control is enabled or disabled.
    ''' Under Option Compare Text the "TEXTBOX" test ignores case, but only controls whose type is
    ''' named exactly TextBox are treated as text boxes.
    ''' </summary>
    Private Sub SetReadOnlyMode(ByVal bMode As Boolean)
        Dim ctrl As Control
        If bMode Then
            For Each ctrl In GroupBox2.Controls
                If UCase(Trim(ctrl.GetType.Name)) = "TEXTBOX" Then
                    CType(ctrl, TextBox).ReadOnly = True
                Else
                    ctrl.Enabled = False
                End If
            Next
            For Each ctrl In GroupBox3.Controls
                If UCase(Trim(ctrl.GetType.Name)) = "TEXTBOX" Then
                    CType(ctrl, TextBox).ReadOnly = True
                Else
                    ctrl.Enabled = False
                End If
            Next
            ' Read-only mode hides Save and Claim and leaves only Print available.
            btnSave.Enabled = False
            btnSave.Visible = False
            btnClaim.Enabled = False
            btnClaim.Visible = False
            btnPrint.Enabled = True
            btnPrint.Visible = True
        Else
            For Each ctrl In GroupBox2.Controls
                If UCase(Trim(ctrl.GetType.Name)) = "TEXTBOX" Then
                    CType(ctrl, TextBox).ReadOnly = False
                Else
                    ctrl.Enabled = True
                End If
            Next
            For Each ctrl In GroupBox3.Controls
                If UCase(Trim(ctrl.GetType.Name)) = "TEXTBOX" Then
                    CType(ctrl, TextBox).ReadOnly = False
                Else
                    ctrl.Enabled = True
                End If
            Next
            ' Edit mode shows Save and Claim and hides Print.
            btnClaim.Enabled = True
            btnClaim.Visible = True
            btnSave.Enabled = True
            btnSave.Visible = True
            btnPrint.Enabled = False
            btnPrint.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Resets every control to an empty insert, shows the next lot number, unlocks the groups and
    ''' sets INSERT mode. Callers set m_bLoading first, because setting rbNo and the room index
    ''' raises handlers that would otherwise prefill guest data.
    ''' </summary>
    Private Sub ClearForm()
        txtLocation.Text = String.Empty
        rbNo.Checked = True
        cboRoom.SelectedIndex = 0
        cboRoom.Enabled = True
        txtLocation.Enabled = True
        rbNo.Enabled = True
        rbYes.Enabled = True
        ' The number fetched here is only shown; m_iNextLotNum is cleared at the end, and
        ' StoreNewDTRow fetches it again when the record is saved.
        m_iNextLotNum = HSKPNextLotNumber()
        txtLotNum.Text = m_iNextLotNum
        txtLName.Text = String.Empty
        txtFName.Text = String.Empty
        txtAdd1.Text = String.Empty
        txtAdd2.Text = String.Empty
        txtCity.Text = String.Empty
        txtZip.Text = String.Empty
        txtStaOrCntry.Text = String.Empty
        txtPhoCntryCode.Text = String.Empty
        txtPhoAreCode.Text = String.Empty
        txtPhone.Text = String.Empty
        txtPhoneExt.Text = String.Empty
        txtFxAreCode.Text = String.Empty
        txtFax.Text = String.Empty
        txtFaxExt.Text = String.Empty
        txtEmail.Text = String.Empty
        txtKeyItem1.Text = String.Empty
        txtkeyItem2.Text = String.Empty
        txtKeyItem3.Text = String.Empty
        txtKeyItem4.Text = String.Empty
        txtGenDes.Text = String.Empty
        ' The pickers are hidden in insert mode but still hold a value. dtFoundBy.Value, set here
        ' or by Load, becomes the FoundDate of a new record.
        dtClaimedBy.Visible = False
        dtClaimedBy.Enabled = False
        dtFoundBy.Visible = False
        dtFoundBy.Enabled = False
        cboFoundBy.Enabled = True
        cboFoundBy.Visible = True
        cboFoundBy.SelectedIndex = 0
        cboFiledBy.SelectedIndex = 0
        cboClaimedBy.SelectedIndex = 0
        dtClaimedBy.Value = ServerTimeStamp()
        dtFoundBy.Value = ServerTimeStamp()
        m_iCurrentLotNum = 0
        m_iNextLotNum = 0
        ' SetReadOnlyMode(False) runs before the mode is set, and it also hides Print until a
        ' record is loaded.
        SetReadOnlyMode(False)
        m_eMode = eMode.INSERT
    End Sub
    ''' <summary>
    ''' Discards whatever is on screen and returns to a blank insert, with handlers suppressed while
    ''' the controls are reset.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bLoading = True
        ClearForm()
        m_bLoading = False
    End Sub
    ''' <summary>
    ''' When the user picks a room and both name boxes are blank, the room's last guest from
    ''' HSKPGrabLastGuest prefills the contact fields. Typing either name first stops this prefill.
    ''' The location box is disabled even while loading.
    ''' </summary>
    Private Sub cboRoom_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboRoom.SelectedIndexChanged
        If Not m_bLoading Then
            Dim dtLocalTime As DateTime = AccountingTimeStamp()
            ' SelectedValue is converted to Integer here; the blank entry gives 0.
            Dim iRoomID As Integer = cboRoom.SelectedValue
            If Trim(txtLName.Text) = "" And Trim(txtFName.Text) = "" Then
                Dim dt As DataTable = HSKPGrabLastGuest(iRoomID)
                If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                    PopulatePreviousGuest(dt)
                End If
            End If
        End If
        txtLocation.Enabled = False
    End Sub
    ''' <summary>
    ''' Copies the contact fields from the first row only, using blank text for DBNull. Unlike
    ''' PopulateForm, the state box falls back to the CountryCode column.
    ''' </summary>
    Private Sub PopulatePreviousGuest(ByVal pDT As DataTable)
        If pDT.Rows(0).Item("LastName") Is System.Convert.DBNull Then
            txtLName.Text = String.Empty
        Else
            txtLName.Text = CStr(pDT.Rows(0).Item("LastName"))
        End If
        If pDT.Rows(0).Item("FirstName") Is System.Convert.DBNull Then
            txtFName.Text = String.Empty
        Else
            txtFName.Text = CStr(pDT.Rows(0).Item("FirstName"))
        End If
        If pDT.Rows(0).Item("Addr1") Is System.Convert.DBNull Then
            txtAdd1.Text = String.Empty
        Else
            txtAdd1.Text = CStr(pDT.Rows(0).Item("Addr1"))
        End If
        If pDT.Rows(0).Item("Addr2") Is System.Convert.DBNull Then
            txtAdd2.Text = String.Empty
        Else
            txtAdd2.Text = CStr(pDT.Rows(0).Item("Addr2"))
        End If
        If pDT.Rows(0).Item("City") Is System.Convert.DBNull Then
            txtCity.Text = String.Empty
        Else
            txtCity.Text = CStr(pDT.Rows(0).Item("City"))
        End If
        If pDT.Rows(0).Item("State") Is System.Convert.DBNull Then
            If pDT.Rows(0).Item("CountryCode") Is System.Convert.DBNull Then
                txtStaOrCntry.Text = String.Empty
            Else
                txtStaOrCntry.Text = CStr(pDT.Rows(0).Item("CountryCode"))
            End If
        Else
            txtStaOrCntry.Text = CStr(pDT.Rows(0).Item("State"))
        End If
        If pDT.Rows(0).Item("Zip") Is System.Convert.DBNull Then
            txtZip.Text = String.Empty
        Else
            txtZip.Text = CStr(pDT.Rows(0).Item("Zip"))
        End If
        If pDT.Rows(0).Item("CountryCode") Is System.Convert.DBNull Then
            txtPhoCntryCode.Text = String.Empty
        Else
            txtPhoCntryCode.Text = CStr(pDT.Rows(0).Item("CountryCode"))
        End If
        If pDT.Rows(0).Item("AreaCode") Is System.Convert.DBNull Then
            txtPhoAreCode.Text = String.Empty
            txtFxAreCode.Text = String.Empty
        Else
            txtPhoAreCode.Text = CStr(pDT.Rows(0).Item("AreaCode"))
            txtFxAreCode.Text = CStr(pDT.Rows(0).Item("AreaCode"))
        End If
        If pDT.Rows(0).Item("Telephone") Is System.Convert.DBNull Then
            txtPhone.Text = String.Empty
        Else
            ' The same split-and-dash display as in PopulateForm; with 3 and 4, "5551234" becomes
            ' "555-1234".
            If CStr(pDT.Rows(0).Item("Telephone")).Length >= VM_App.iTelephonePart2 + VM_App.iTelephonePart3 Then
                txtPhone.Text = Strings.Left(CStr(pDT.Rows(0).Item("Telephone")), VM_App.iTelephonePart2) & "-" & Strings.Right(CStr(pDT.Rows(0).Item("Telephone")), VM_App.iTelephonePart3)
            Else
                txtPhone.Text = CStr(pDT.Rows(0).Item("Telephone"))
            End If
        End If
        If pDT.Rows(0).Item("TelExt") Is System.Convert.DBNull Then
            txtPhoneExt.Text = String.Empty
        Else
            txtPhoneExt.Text = CStr(pDT.Rows(0).Item("TelExt"))
        End If
        If pDT.Rows(0).Item("Fax") Is System.Convert.DBNull Then
            txtFax.Text = String.Empty
        Else
            If CStr(pDT.Rows(0).Item("Fax")).Length >= VM_App.iTelephonePart2 + VM_App.iTelephonePart3 Then
                txtFax.Text = Strings.Left(CStr(pDT.Rows(0).Item("Fax")), VM_App.iTelephonePart2) & "-" & Strings.Right(CStr(pDT.Rows(0).Item("Fax")), VM_App.iTelephonePart3)
            Else
                txtFax.Text = CStr(pDT.Rows(0).Item("Fax"))
            End If
        End If
        If pDT.Rows(0).Item("Email") Is System.Convert.DBNull Then
            txtEmail.Text = String.Empty
        Else
            txtEmail.Text = CStr(pDT.Rows(0).Item("Email"))
        End If
    End Sub
    ''' <summary>
    ''' Validates in a fixed order: finder, at least one key item, then either a room and both guest
    ''' names or a public location. The first failure shows its message, focuses the control and
    ''' exits. On success it saves according to the mode, refreshes the search table and clears the
    ''' form for the next record.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Cursor.Current = Cursors.WaitCursor
        If Me.cboFoundBy.SelectedIndex = 0 Then
            MsgBox(m_sMsg_Please_Indicate_Who_Found_This_Item)
            cboFoundBy.Focus()
            Exit Sub
        End If
        ' The save is allowed when any one of the four key item boxes holds non-blank text.
        If Trim(txtKeyItem1.Text) = "" AndAlso Trim(txtkeyItem2.Text) = "" AndAlso Trim(txtKeyItem3.Text) = "" AndAlso Trim(txtKeyItem4.Text) = "" Then
            MsgBox(m_sMsg_Please_Enter_1_Or_More_lost_items)
            txtKeyItem1.Focus()
            Exit Sub
        End If
        If rbNo.Checked Then
            'validate that room is checked
            If Not Me.cboRoom.SelectedValue > 0 Then
                MsgBox(m_sMsg_Please_Select_A_Room)
                cboRoom.Focus()
                Exit Sub
            Else
                ' Or makes a missing first name or a missing last name enough to reject the save.
                If Trim(txtLName.Text) = "" Or Trim(txtFName.Text) = "" Then
                    MsgBox(m_sMsg_Please_Enter_Guest_First_And_Last_Name)
                    txtLName.Focus()
                    Exit Sub
                End If
            End If
        Else
            If Len(Trim(txtLocation.Text)) <= 0 Then
                MsgBox(m_sMsg_Please_Enter_A_Location)
                txtLocation.Focus()
                Exit Sub
            End If
        End If
        ' In VIEWONLY mode nothing is written, but the form is still cleared below.
        Select Case m_eMode
            Case eMode.INSERT
                StoreNewDTRow()
            Case eMode.MODIFY
                UpdateDTChanges()
            Case eMode.VIEWONLY
        End Select
        ' Suppresses the handlers while ClearForm resets the radios and the room combo.
        m_bLoading = True
        ' Only the search table is reloaded; mdtLosFou_All already holds the saved row because
        ' AcceptChanges ran after the write.
        mdtLosFou_Search = HSKPLostFoundSearch(AccountingTimeStamp.AddYears(-1), AccountingTimeStamp, "")
        ClearForm()
        Cursor.Current = Cursors.Default
        m_bLoading = False
    End Sub
    ''' <summary>
    ''' Builds a new row from the controls and writes it. The lot number comes from
    ''' HSKPNextLotNumber at save time, so if the box shows 120 but the call now returns 121, the
    ''' user is told "Lot Number will be 121" and the row gets 121.
    ''' </summary>
    Private Sub StoreNewDTRow()
        Dim iEmpID As Integer = VM_EmpLogIn.EmployeeID
        Dim iLotNumFromDB As Integer = 0
        Dim drNew As DataRow
        m_iNextLotNum = HSKPNextLotNumber()
        Dim iLotNum As Integer = 0
        ' Non-numeric text leaves iLotNum at 0, which always differs from the fetched number, so
        ' the notice is shown.
        If IsNumeric(Trim(txtLotNum.Text)) Then iLotNum = CInt(Trim(txtLotNum.Text))
        If iLotNum <> m_iNextLotNum Then
            MsgBox(m_sMsg_Lot_Number_Will_Be & m_iNextLotNum, MsgBoxStyle.Information)
        End If
        drNew = mdtLosFou_All.NewRow()
        drNew.Item("LotNumberID") = m_iNextLotNum
        If rbNo.Checked Then
            drNew.Item("PublicArea") = System.Convert.DBNull
            drNew.Item("PublicLocation") = System.Convert.DBNull
            ' With no room chosen, RoomID is not assigned and keeps the column's default.
            If Me.cboRoom.SelectedIndex > 0 Then
                drNew.Item("RoomID") = CInt(cboRoom.SelectedValue)
            End If
        Else
            drNew.Item("PublicLocation") = Trim(txtLocation.Text)
            drNew.Item("RoomID") = System.Convert.DBNull
        End If
        ' Text is trimmed and cut to fixed lengths: 20 for last name, 15 for first name, 30 for
        ' addresses, city, email and items, 10 for zip and 150 for the description. Empty text is
        ' stored as DBNull.
        If Len(Trim(txtLName.Text)) > 0 Then drNew.Item("LastName") = Strings.Left(Trim(txtLName.Text), 20) Else drNew.Item("LastName") = System.Convert.DBNull
        If Len(Trim(txtFName.Text)) > 0 Then drNew.Item("FirstName") = Strings.Left(Trim(txtFName.Text), 15) Else drNew.Item("FirstName") = System.Convert.DBNull
        If Len(Trim(txtAdd1.Text)) > 0 Then drNew.Item("Addr1") = Strings.Left(Trim(txtAdd1.Text), 30) Else drNew.Item("Addr1") = System.Convert.DBNull
        If Len(Trim(txtAdd2.Text)) > 0 Then drNew.Item("Addr2") = Strings.Left(Trim(txtAdd2.Text), 30) Else drNew.Item("Addr2") = System.Convert.DBNull
        If Len(Trim(txtCity.Text)) > 0 Then drNew.Item("City") = Strings.Left(Trim(txtCity.Text), 30) Else drNew.Item("City") = System.Convert.DBNull
        ' More than two trimmed characters is taken as a country, otherwise as a state, so "CA"
        ' goes to State and "France" goes to Country. The untrimmed text is stored, and empty text
        ' is stored in State as an empty string.
        If Len(Trim(txtStaOrCntry.Text)) > 2 Then
            drNew.Item("Country") = txtStaOrCntry.Text
            drNew.Item("State") = System.Convert.DBNull.Value
        Else
            drNew.Item("State") = txtStaOrCntry.Text
            drNew.Item("Country") = System.Convert.DBNull.Value
        End If
        If Len(Trim(txtZip.Text)) > 0 Then drNew.Item("Zip") = Strings.Left(Trim(txtZip.Text), 10) Else drNew.Item("Zip") = System.Convert.DBNull
        If Len(Trim(txtPhoCntryCode.Text)) > 0 Then drNew.Item("CountryCode") = Trim(txtPhoCntryCode.Text) Else drNew.Item("CountryCode") = System.Convert.DBNull
        If Len(Trim(txtPhoAreCode.Text)) > 0 Then drNew.Item("AreaCode") = Trim(txtPhoAreCode.Text) Else drNew.Item("AreaCode") = System.Convert.DBNull
        If Len(Trim(txtPhone.Text)) > 0 Then drNew.Item("Telephone") = OnlyNumeric(txtPhone.Text) Else drNew.Item("Telephone") = System.Convert.DBNull
        If Len(Trim(txtPhoneExt.Text)) > 0 Then drNew.Item("TelExt") = Trim(txtPhoneExt.Text) Else drNew.Item("TelExt") = System.Convert.DBNull
        ' Fax is stored as the first iTelephonePart2 and last iTelephonePart3 characters of the
        ' trimmed text joined together, so with 3 and 4 "555-1234" is stored as "5551234".
        If Len(Trim(txtFax.Text)) > 0 Then drNew.Item("Fax") = Strings.Left(Trim(txtFax.Text), VM_App.iTelephonePart2) & Strings.Right(Trim(txtFax.Text), VM_App.iTelephonePart3) Else drNew.Item("Fax") = System.Convert.DBNull
        If Len(Trim(txtFaxExt.Text)) > 0 Then drNew.Item("FaxExt") = Trim(txtFaxExt.Text) Else drNew.Item("FaxExt") = System.Convert.DBNull
        If Len(Trim(txtEmail.Text)) > 0 Then drNew.Item("Email") = Strings.Left(Trim(txtEmail.Text), 30) Else drNew.Item("Email") = System.Convert.DBNull
        If Len(Trim(txtKeyItem1.Text)) > 0 Then drNew.Item("KeyItem1") = Strings.Left(Trim(txtKeyItem1.Text), 30) Else drNew.Item("KeyItem1") = System.Convert.DBNull
        If Len(Trim(txtkeyItem2.Text)) > 0 Then drNew.Item("KeyItem2") = Strings.Left(Trim(txtkeyItem2.Text), 30) Else drNew.Item("KeyItem2") = System.Convert.DBNull
        If Len(Trim(txtKeyItem3.Text)) > 0 Then drNew.Item("KeyItem3") = Strings.Left(Trim(txtKeyItem3.Text), 30) Else drNew.Item("KeyItem3") = System.Convert.DBNull
        If Len(Trim(txtKeyItem4.Text)) > 0 Then drNew.Item("KeyItem4") = Strings.Left(Trim(txtKeyItem4.Text), 30) Else drNew.Item("KeyItem4") = System.Convert.DBNull
        If Len(Trim(txtGenDes.Text)) > 0 Then drNew.Item("GeneralDescription") = Strings.Left(Trim(txtGenDes.Text), 150) Else drNew.Item("GeneralDescription") = System.Convert.DBNull
        ' Index 0 falls back to the logged-in employee and the server time. btnSave_Click already
        ' rejects index 0, so a save through it always takes the combo and picker values.
        If Me.cboFoundBy.SelectedIndex = 0 Then
            drNew.Item("ItemFoundByID") = iEmpID
            drNew.Item("FoundDate") = ServerTimeStamp()
        Else
            drNew.Item("ItemFoundByID") = cboFoundBy.SelectedValue
            drNew.Item("FoundDate") = dtFoundBy.Value
        End If
        ' The filer is always the logged-in employee; the filed-by combo is not read.
        drNew.Item("ReportFiledByID") = iEmpID
        drNew.Item("ClaimedByID") = System.Convert.DBNull
        drNew.Item("ClaimedDate") = System.Convert.DBNull
        ' UpdateDT writes the table, then AcceptChanges marks the row unchanged so that a later
        ' GetChanges does not send it again.
        mdtLosFou_All.Rows.Add(drNew)
        UpdateDT(mdtLosFou_All)
        mdtLosFou_All.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Finds the row for m_iCurrentLotNum and overwrites it from the controls. Values are trimmed
    ''' but, unlike in StoreNewDTRow, not cut to length. In the room branch RoomID is left as
    ''' loaded, and the room combo is locked in modify mode anyway.
    ''' </summary>
    Private Sub UpdateDTChanges()
        Dim iCtr As Integer
        While iCtr < mdtLosFou_All.Rows.Count
            If CType(mdtLosFou_All.Rows(iCtr).Item("LotNumberID"), Integer) = m_iCurrentLotNum Then
                If rbNo.Checked Then
                    mdtLosFou_All.Rows(iCtr).Item("PublicArea") = System.Convert.DBNull
                    mdtLosFou_All.Rows(iCtr).Item("PublicLocation") = System.Convert.DBNull
                Else
                    mdtLosFou_All.Rows(iCtr).Item("PublicLocation") = Trim(txtLocation.Text)
                    mdtLosFou_All.Rows(iCtr).Item("RoomID") = System.Convert.DBNull
                End If
                If Len(Trim(txtLName.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("LastName") = Trim(txtLName.Text) Else mdtLosFou_All.Rows(iCtr).Item("LastName") = System.Convert.DBNull
                If Len(Trim(txtFName.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("FirstName") = Trim(txtFName.Text) Else mdtLosFou_All.Rows(iCtr).Item("FirstName") = System.Convert.DBNull
                If Len(Trim(txtAdd1.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("Addr1") = Trim(txtAdd1.Text) Else mdtLosFou_All.Rows(iCtr).Item("Addr1") = System.Convert.DBNull
                If Len(Trim(txtAdd2.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("Addr2") = Trim(txtAdd2.Text) Else mdtLosFou_All.Rows(iCtr).Item("Addr2") = System.Convert.DBNull
                If Len(Trim(txtCity.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("City") = Trim(txtCity.Text) Else mdtLosFou_All.Rows(iCtr).Item("City") = System.Convert.DBNull
                ' Empty text leaves State and Country as loaded. A phone country code other than
                ' "001" makes the text a country, so "044" with "NY" stores Country "NY". With
                ' "001" or no code, the insert rule applies: "NY" becomes State.
                If Len(Trim(txtStaOrCntry.Text)) > 0 Then
                    If Len(Trim(txtPhoCntryCode.Text)) > 0 And Trim(txtPhoCntryCode.Text) <> "001" Then
                        mdtLosFou_All.Rows(iCtr).Item("Country") = txtStaOrCntry.Text
                        mdtLosFou_All.Rows(iCtr).Item("State") = System.Convert.DBNull
                    Else
                        If Len(Trim(txtStaOrCntry.Text)) > 2 Then
                            mdtLosFou_All.Rows(iCtr).Item("Country") = txtStaOrCntry.Text
                            mdtLosFou_All.Rows(iCtr).Item("State") = System.Convert.DBNull.Value
                        Else
                            mdtLosFou_All.Rows(iCtr).Item("State") = txtStaOrCntry.Text
                            mdtLosFou_All.Rows(iCtr).Item("Country") = System.Convert.DBNull.Value
                        End If
                    End If
                End If
                If Len(Trim(txtZip.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("Zip") = Trim(txtZip.Text) Else mdtLosFou_All.Rows(iCtr).Item("Zip") = System.Convert.DBNull
                If Len(Trim(txtPhoCntryCode.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("CountryCode") = Trim(txtPhoCntryCode.Text) Else mdtLosFou_All.Rows(iCtr).Item("CountryCode") = System.Convert.DBNull
                If Len(Trim(txtPhoAreCode.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("AreaCode") = Trim(txtPhoAreCode.Text) Else mdtLosFou_All.Rows(iCtr).Item("AreaCode") = System.Convert.DBNull
                If Len(Trim(txtPhone.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("Telephone") = OnlyNumeric(txtPhone.Text) Else mdtLosFou_All.Rows(iCtr).Item("Telephone") = System.Convert.DBNull
                If Len(Trim(txtPhoneExt.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("TelExt") = Trim(txtPhoneExt.Text) Else mdtLosFou_All.Rows(iCtr).Item("TelExt") = System.Convert.DBNull
                If Len(Trim(txtFax.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("Fax") = Strings.Left(Trim(txtFax.Text), VM_App.iTelephonePart2) & Strings.Right(Trim(txtFax.Text), VM_App.iTelephonePart3) Else mdtLosFou_All.Rows(iCtr).Item("Fax") = System.Convert.DBNull
                If Len(Trim(txtFaxExt.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("FaxExt") = Trim(txtFaxExt.Text) Else mdtLosFou_All.Rows(iCtr).Item("FaxExt") = System.Convert.DBNull
                If Len(Trim(txtEmail.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("Email") = Trim(txtEmail.Text) Else mdtLosFou_All.Rows(iCtr).Item("Email") = System.Convert.DBNull
                If Len(Trim(txtKeyItem1.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("KeyItem1") = Trim(txtKeyItem1.Text) Else mdtLosFou_All.Rows(iCtr).Item("KeyItem1") = System.Convert.DBNull
                If Len(Trim(txtkeyItem2.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("KeyItem2") = Trim(txtkeyItem2.Text) Else mdtLosFou_All.Rows(iCtr).Item("KeyItem2") = System.Convert.DBNull
                If Len(Trim(txtKeyItem3.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("KeyItem3") = Trim(txtKeyItem3.Text) Else mdtLosFou_All.Rows(iCtr).Item("KeyItem3") = System.Convert.DBNull
                If Len(Trim(txtKeyItem4.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("KeyItem4") = Trim(txtKeyItem4.Text) Else mdtLosFou_All.Rows(iCtr).Item("KeyItem4") = System.Convert.DBNull
                If Len(Trim(txtGenDes.Text)) > 0 Then mdtLosFou_All.Rows(iCtr).Item("GeneralDescription") = Trim(txtGenDes.Text) Else mdtLosFou_All.Rows(iCtr).Item("GeneralDescription") = System.Convert.DBNull
                ' The blank claimant clears the claim; otherwise the combo and picker values are
                ' stored. btnClaim_Click fills both before calling save.
                If cboClaimedBy.SelectedIndex = 0 Then
                    mdtLosFou_All.Rows(iCtr).Item("ClaimedByID") = System.Convert.DBNull
                    mdtLosFou_All.Rows(iCtr).Item("ClaimedDate") = System.Convert.DBNull
                Else
                    mdtLosFou_All.Rows(iCtr).Item("ClaimedByID") = cboClaimedBy.SelectedValue
                    mdtLosFou_All.Rows(iCtr).Item("ClaimedDate") = dtClaimedBy.Value
                End If
                iCtr = mdtLosFou_All.Rows.Count
            End If
            iCtr += 1
        End While
        ' GetChanges returns Nothing when no row was modified, which skips the database write.
        If mdtLosFou_All.GetChanges IsNot Nothing Then
            UpdateDT(mdtLosFou_All)
            mdtLosFou_All.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Once the area code reaches iTelephonePart1 numeric characters, focus moves to the next
    ''' control in tab order so that typing can continue.
    ''' </summary>
    Private Sub txtPhoAreCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPhoAreCode.KeyUp
        Dim oCtrl As Control
        If Len(Trim(txtPhoAreCode.Text)) = VM_App.iTelephonePart1 Then
            If IsNumeric(Trim(txtPhoAreCode.Text)) Then
                oCtrl = GetNextControl(txtPhoAreCode, True)
                If oCtrl.CanFocus Then oCtrl.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds a dash once iTelephonePart2 digits are typed, so with 3, typing "555" becomes "555-".
    ''' KeyValue 8 is Backspace. Backspacing over the dash leaves "555", which is then cut to "55",
    ''' so the dash is not added again at once.
    ''' </summary>
    Private Sub txtPhone_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPhone.KeyUp
        If e.KeyValue = 8 Or e.KeyValue = Keys.Delete Then
            If Len(Trim(txtPhone.Text)) = VM_App.iTelephonePart2 Then
                txtPhone.Text = Strings.Left(txtPhone.Text, Len(txtPhone.Text) - 1)
                txtPhone.Select(txtPhone.TextLength, 0)
            End If
        End If
        If Len(Trim(txtPhone.Text)) = VM_App.iTelephonePart2 Then
            If IsNumeric(Trim(txtPhone.Text)) Then
                txtPhone.Text = txtPhone.Text & "-"
                txtPhone.Select(txtPhone.Text.Length, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same auto-advance as the phone area code, applied to the fax area code box.
    ''' </summary>
    Private Sub txtFxAreCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFxAreCode.KeyUp
        Dim oCtrl As Control
        If Len(Trim(txtFxAreCode.Text)) = VM_App.iTelephonePart1 Then
            If IsNumeric(Trim(txtFxAreCode.Text)) Then
                oCtrl = GetNextControl(txtFxAreCode, True)
                If oCtrl.CanFocus Then oCtrl.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same dash handling as txtPhone_KeyUp, applied to the fax number.
    ''' </summary>
    Private Sub txtFax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFax.KeyUp
        If e.KeyValue = 8 Or e.KeyValue = Keys.Delete Then
            If Len(Trim(txtFax.Text)) = VM_App.iTelephonePart2 Then
                txtFax.Text = Strings.Left(txtFax.Text, Len(txtFax.Text) - 1)
                txtFax.Select(txtFax.TextLength, 0)
            End If
        End If
        If Len(Trim(txtFax.Text)) = VM_App.iTelephonePart2 Then
            If IsNumeric(Trim(txtFax.Text)) Then
                txtFax.Text = txtFax.Text & "-"
                txtFax.Select(txtFax.Text.Length, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Claims the record by defaulting the claimant to the logged-in employee when none is chosen,
    ''' stamping the local Now, and reusing the save path; in MODIFY mode that goes through
    ''' UpdateDTChanges. Save ignores its arguments, so Nothing is passed.
    ''' </summary>
    Private Sub btnClaim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClaim.Click
        If Not Me.cboClaimedBy.SelectedValue > 0 Then cboClaimedBy.SelectedValue = VM_EmpLogIn.EmployeeID
        dtClaimedBy.Value = Now
        btnSave_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Prints the report for LotNumID, which returns m_iCurrentLotNum. Print is only visible once a
    ''' record has been loaded.
    ''' </summary>
    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        Dim PrintLF As New PrintLostFoundRep
        PrintLF.LotNumber = LotNumID
        PrintLF.ShowPrintDialog = True
        PrintLF.PrintReport()
    End Sub

    ''' <summary>
    ''' When focus leaves the zip box, a valid UK postcode looks up Addr1, Addr2 and City and clears
    ''' the state box; any other zip looks up City and State. One match fills the fields directly.
    ''' Several matches open a chooser, and a RowNumber of 0 or more means a row was picked.
    ''' </summary>
    Private Sub txtZip_Leave(sender As Object, e As System.EventArgs) Handles txtZip.Leave
        Dim dt As DataTable
        If txtZip.TextLength > 0 Then
            If IsValidUKZip(txtZip.Text) Then
                dt = GetCityStreetByUKZip(txtZip.Text)
                txtStaOrCntry.Text = ""
                If Not dt Is Nothing AndAlso dt.Rows.Count <> 0 Then
                    If dt.Rows.Count = 1 Then
                        txtAdd1.Text = CStr(IIf(CStr(dt.Rows(0)("Addr1")) = "", "", CStr(dt.Rows(0)("Addr1"))))
                        txtCity.Text = CStr(IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City"))))
                        txtAdd2.Text = CStr(IIf(CStr(dt.Rows(0)("Addr2")) = "", "", CStr(dt.Rows(0)("Addr2"))))
                    ElseIf dt.Rows.Count > 1 Then
                        Dim SelectZipCntry As Controls.frmSelectZipCityCountry = Nothing
                        Try
                            SelectZipCntry = New Controls.frmSelectZipCityCountry
                            SelectZipCntry.DT = dt
                            SelectZipCntry.ShowDialog()
                            If SelectZipCntry.RowNumber >= 0 Then
                                txtAdd1.Text = CStr(IIf(CStr(dt.Rows(SelectZipCntry.RowNumber)("Addr1")) = "", "", CStr(dt.Rows(SelectZipCntry.RowNumber)("Addr1"))))
                                txtCity.Text = CStr(IIf(CStr(dt.Rows(SelectZipCntry.RowNumber)("City")) = "", "", CStr(dt.Rows(SelectZipCntry.RowNumber)("City"))))
                                txtAdd2.Text = CStr(IIf(CStr(dt.Rows(SelectZipCntry.RowNumber)("Addr2")) = "", "", CStr(dt.Rows(SelectZipCntry.RowNumber)("Addr2"))))
                            End If
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Exclamation)

                        Finally
                            ' The chooser is disposed in Finally, whether or not the lookup threw.
                            If SelectZipCntry IsNot Nothing Then SelectZipCntry.Dispose()
                        End Try
                    End If
                    ' Focus moves to Addr1 only when the UK lookup returned rows, so the user can
                    ' check the filled address.
                    txtAdd1.Focus()
                    txtAdd1.SelectionStart = 0
                    Exit Sub
                End If
            Else
                dt = GetCityStateCountryByZip(txtZip.Text)
                If dt.Rows.Count = 1 Then
                    txtCity.Text = CStr(IIf(CStr(dt.Rows(0)("City")) = "", "", CStr(dt.Rows(0)("City"))))
                    txtStaOrCntry.Text = CStr(IIf(CStr(dt.Rows(0)("State")) = "", "", CStr(dt.Rows(0)("State"))))
                ElseIf dt.Rows.Count > 1 Then
                    Dim SelectZipCntry As Controls.frmSelectZipCityCountry
                    Try
                        SelectZipCntry = New Controls.frmSelectZipCityCountry
                        SelectZipCntry.DT = dt
                        SelectZipCntry.ShowDialog()
                        If SelectZipCntry.RowNumber >= 0 Then
                            txtCity.Text = CStr(IIf(CStr(dt.Rows(SelectZipCntry.RowNumber)("City")) = "", "", CStr(dt.Rows(SelectZipCntry.RowNumber)("City"))))
                            txtStaOrCntry.Text = CStr(IIf(CStr(dt.Rows(SelectZipCntry.RowNumber)("State")) = "", "", CStr(dt.Rows(SelectZipCntry.RowNumber)("State"))))
                        End If
                        ' In this branch the chooser is disposed after use, or in Catch if
                        ' something threw.
                        SelectZipCntry.Dispose()
                    Catch ex As Exception
                        If SelectZipCntry IsNot Nothing Then SelectZipCntry.Dispose()
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation)

                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A non-empty address that fails IsValidEMail keeps focus in the box, because setting Cancel
    ''' stops focus leaving until the address is fixed or cleared. Empty text passes.
    ''' </summary>
    Private Sub txtEmail_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtEmail.Validating
        Dim txt As TextBox
        If CType(sender, TextBox).Text <> "" Then
            txt = CType(sender, TextBox)
            If Not IsValidEMail(txt.Text) Then
                txt.Focus()
                MsgBox(m_sMsg_Invalid_Email_Address, MsgBoxStyle.Information)
                e.Cancel = True
            End If
        End If
    End Sub
End Class
