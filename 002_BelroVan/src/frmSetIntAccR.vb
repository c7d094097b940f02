' Loads one device interface's settings, its port assignments and posting codes, one settings row
' per account type and one posting row per revenue center, and shows them in combo boxes, a
' checked list and five FlexGrids. Load fetches the tables, fills the combos, restores the serial
' or IP fields, prepares the grids and fills them. After that the selected list index picks the
' mdtDevice_R row, and the selected g1 row picks the mdtDevice_R_RC row that g2 to g5 show and
' write. sbSaveData copies the screen back and updates every table. It runs on Save and on Update,
' after a new revenue center is entered, and when the form closes. bFormLoaded keeps the list
' events quiet while Load and ItemCheck change the list themselves.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frmSetIntAccR
    ''' <summary>
    ''' Column captions and message box texts used by SetupGrids and the delete prompts. They are
    ''' Public fields with English defaults, so code holding the form can replace them before they
    ''' are read.
    ''' </summary>
    Public m_sMsg_6_Number As String = "Number"
    Public m_sMsg_14_Revenue_Center As String = "Revenue Center"
    Public m_sMsg_4_Item As String = "Item"
    Public m_sMsg_4_Acct As String = "Acct"
    Public m_sMsg_4_Desc As String = "Desc"
    Public m_sMsg_5_Folio As String = "Folio"
    Public m_sMsg_8_Discount As String = "Discount"
    Public m_sMsg_8_Gratuity As String = "Gratuity"
    Public m_sMsg_4_Auto As String = "Auto"
    Public m_sMsg_8_Payments As String = "Payments"
    Public m_sMsg_35_You_Cannot_delete_the_Custom_format As String = "You Cannot delete the Custom format"
    Public m_sMsg_16_Invalid_Function As String = "Invalid Function"
    Public m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo As String = "Are you sure you want to delete this format?"
    Public m_sMsg_13_Delete_Format As String = "Delete Format"
    Public m_sMsg_45_Delete_the_currently_selected_Revenue_C As String = "Delete the currently selected Revenue Center?"
    Public m_sMsg_22_Delete_Revenue_Center As String = "Delete Revenue Center?"
    Public m_sMsg_50_Are_you_sure_you_want_to_delete_the_sel As String = "Are you sure you want to delete the selected item?"
    Public m_sMsg_24_Delete_the_Selected_item As String = "Delete the Selected item"

    ''' <summary>
    ''' Created once with the form and reused by every pbMonitor click, which shows it modally.
    ''' </summary>
    Dim frmMon As frmSetIntAccMon = New frmSetIntAccMon

    ''' <summary>
    ''' These empty tables only keep the fields non-null until Load replaces each of them with a
    ''' table fetched through Globals.Tables.
    ''' </summary>
    Dim mdtDeviceIPC As New DataTable
    Dim mdtDevices As New DataTable
    Dim mdtDevicePA As New DataTable
    Dim mdtDevice_R As New DataTable
    Dim mdtDevice_R_RC As New DataTable
    Dim marrTypes As ArrayList
    Dim marrPrtCodes As ArrayList            'Store all the ports assignment filling COM port (in SetupBindings())
    ''' <summary>
    ''' The ComboArray lists built here are the DataSources of the combos, and sbFillF reads
    ''' marrDefG by the same index as cboDefG's items.
    ''' </summary>
    Dim marrDefG As ArrayList                'Store all the AccountID filling Default Acct (in SetupBindings())
    Dim marrCL As ArrayList                  'Store all the AccountID filling City Ledger (in SetupBindings())
    ''' <summary>
    ''' marrLST is built by the same query as marrDefC but kept as its own list. Two combos bound to
    ''' one list share a CurrencyManager and would change selection together.
    ''' </summary>
    Dim marrDefC As ArrayList
    Dim marrLST As ArrayList                 'Store all data filling LostCharge House Account (in SetupBindings())

    ''' <summary>
    ''' False until the last line of Load. The list handlers return at once while it is false, and
    ''' ItemCheck clears it briefly so its own SetItemChecked calls do not re-enter it.
    ''' </summary>
    Dim bFormLoaded As Boolean = False      'Action check when User change form

    ''' <summary>
    ''' This device's Description. It is written into the PortAssignment row it owns and used in the
    ''' SetupBindings filter, so this device's own port stays in its list.
    ''' </summary>
    Dim csPortDesc As String
    Dim csDevType As String             'Get the Device Type from Device Table with DevID
    Dim csIntNum As String              'Get the Interface Num Table with DevID

    ''' <summary>
    ''' The DataMaps for grid account and folio columns, both rebuilt by sbFillF. G maps ComboArray
    ''' ID to description, and F maps a g2 row number to that row's description text.
    ''' </summary>
    Dim dmFrmTypG As New Hashtable
    Dim dmFrmTypF As New Hashtable

    ''' <summary>
    ''' Resets all five grids to empty and sets their captions, alignment and widths. It does not
    ''' set row counts: the lstAccType handler sizes g3 and g4, and sbFillRevenueCenter sizes g1.
    ''' </summary>
    Private Sub SetupGrids()
        g1.Clear()
        g2.Clear()
        g3.Clear()
        g4.Clear()
        g5.Clear()

        PaintGrid(g1, 0, 0, 0, g1.Cols.Count - 1, -1, -1, -1, -1)
        PaintGrid(g2, 0, 0, 0, g2.Cols.Count - 1, -1, -1, -1, -1)
        PaintGrid(g3, 0, 0, 0, g3.Cols.Count - 1, -1, -1, -1, -1)
        PaintGrid(g4, 0, 0, 0, g4.Cols.Count - 1, -1, -1, -1, -1)
        PaintGrid(g5, 0, 0, 0, g5.Cols.Count - 1, -1, -1, -1, -1)
        ' g5 gets a second call over rows 0 to 4 of its first column, which is where the row
        ' captions below are placed.
        PaintGrid(g5, 0, 0, 4, 0, -1, -1, -1, -1)
        g1.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        g1.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        g1.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        g1.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        g2.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        g2.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        g2.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        g2.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        g2.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        g2.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        g3.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        g3.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        g3.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        g3.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        g3.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        g3.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        g4.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        g4.Cols(1).TextAlignFixed = TextAlignEnum.LeftCenter
        g4.Cols(2).TextAlignFixed = TextAlignEnum.LeftCenter
        g4.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        g4.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        g4.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        g5.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        g5.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        g5.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        g5.Cols(2).TextAlign = TextAlignEnum.CenterCenter


        g1.Cols(0).Width = 90
        g1.Cols(1).Width = 209

        g3.Cols(0).Width = 50
        g3.Cols(1).Width = 169
        g3.Cols(2).Width = 80

        g2.Cols(0).Width = 50
        g2.Cols(1).Width = 200
        g2.Cols(2).Width = 80

        g4.Cols(0).Width = 50
        g4.Cols(1).Width = 200
        g4.Cols(2).Width = 80

        g5.Cols(0).Width = 90
        g5.Cols(1).Width = 160
        g5.Cols(2).Width = 80

        ' g5 is laid out across: rows 1 to 4 are Discount, Gratuity, Auto and Payments, and
        ' columns 1 and 2 are account and folio. sbSaveData relies on this fixed row order.
        g1(0, 0) = m_sMsg_6_Number
        g1(0, 1) = m_sMsg_14_Revenue_Center

        g2(0, 0) = m_sMsg_4_Item
        g2(0, 1) = m_sMsg_4_Acct
        g2(0, 2) = m_sMsg_4_Desc

        g3(0, 0) = m_sMsg_4_Item
        g3(0, 1) = m_sMsg_4_Acct
        g3(0, 2) = m_sMsg_5_Folio

        g4(0, 0) = m_sMsg_4_Item
        g4(0, 1) = m_sMsg_4_Acct
        g4(0, 2) = m_sMsg_5_Folio

        g5(0, 1) = m_sMsg_4_Acct
        g5(0, 2) = m_sMsg_5_Folio
        g5(1, 0) = m_sMsg_8_Discount
        g5(2, 0) = m_sMsg_8_Gratuity
        ' The doubled quote inside the literal is one quote character, so the caption reads Auto
        ' followed by a space and a quote.
        g5(3, 0) = m_sMsg_4_Auto & " """
        g5(4, 0) = m_sMsg_8_Payments

    End Sub

    ''' <summary>
    ''' Every close saves, even right after the Save button, and the save runs before the base close
    ''' handling.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        sbSaveData()
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' Copies the screen into the tables and writes them back. Each Try block stops at its first
    ''' failing step and skips the rest of that block; only a failed write is shown in a message.
    ''' </summary>
    Private Sub sbSaveData()
        Dim iAcctType As Integer    ' the Active Account type
        Dim oTbl As DataTable       ' a table


        ' SelectedIndex is the mdtDevice_R row for the chosen account type. If it is -1, the row
        ' writes below throw inside the first Try after the interface fields are already set, so
        ' only the account-type settings are skipped.
        iAcctType = lstAccType.SelectedIndex


        'save comm port assignment data

        oTbl = mdtDevicePA
        ' This loop is not inside a Try, so an error reading a port row leaves sbSaveData before
        ' anything is written. With Option Compare Text, the Description match ignores case.
        For i As Integer = 0 To oTbl.Rows.Count - 1

            ' Each row is cleared and then re-tagged in the same pass. Only the row whose PortNum
            ' matches the chosen serial port ends up with this device's description, and any port
            ' it held before is released.
            If oTbl.Rows(i)("Description") = csPortDesc Then
                oTbl.Rows(i)("Description") = ""
            End If

            ' Val reads the leading number of the combo text, so "3" tags the row with PortNum 3.
            ' When IP is chosen, no row is tagged, so the device's old port is only released.
            If rbSerial.Checked AndAlso oTbl.Rows(i)("PortNum") = Val(cboPort.Text) Then
                oTbl.Rows(i)("Description") = csPortDesc
            End If
        Next i

        ' Only the local reference is cleared; the edited rows stay in mdtDevicePA and are written
        ' by the Update call further down.
        oTbl = Nothing

        Try
            'save interface setup

            If (rbIP.Checked) Then
                mdtDevices.Rows(0)("ip_address") = txtIPAddress.Text
                mdtDevices.Rows(0)("ip_port") = txtIPPort.Text
                ' HandShake holds the cboProtocol index in IP mode and the cboHandShake index in
                ' serial mode. Load reads it back into whichever combo matches the stored port.
                mdtDevices.Rows(0)("HandShake") = cboProtocol.SelectedIndex
                ' Load treats a port of 0 as the IP marker: a numeric non-zero port restores the
                ' serial fields and rbSerial, and 0 restores the IP fields and rbIP.
                mdtDevices.Rows(0)("port") = "0"
                mdtDevices.Rows(0)("baud") = ""
                mdtDevices.Rows(0)("parity") = ""
                mdtDevices.Rows(0)("data_bit") = ""
                mdtDevices.Rows(0)("stop_bit") = ""
                mdtDevices.Rows(0)("DTREnable") = False
                mdtDevices.Rows(0)("RTSEnable") = False
            Else
                mdtDevices.Rows(0)("ip_address") = ""
                mdtDevices.Rows(0)("ip_port") = ""
                mdtDevices.Rows(0)("port") = cboPort.Text
                mdtDevices.Rows(0)("baud") = cboBaud.Text
                mdtDevices.Rows(0)("parity") = cboParity.Text
                mdtDevices.Rows(0)("data_bit") = cboData.Text
                mdtDevices.Rows(0)("stop_bit") = cboStop.Text
                mdtDevices.Rows(0)("DTREnable") = chkDTREnable.Checked
                mdtDevices.Rows(0)("RTSEnable") = chkRTSEnable.Checked
                mdtDevices.Rows(0)("HandShake") = cboHandShake.SelectedIndex
            End If
            ' save device_R data
            mdtDevice_R.Rows(iAcctType)("acctID") = CInt(Val(cboAcctID.Text))
            ' As with acctID, Val takes the leading number of the text and gives 0 for empty or
            ' non-numeric text. For example "12 seats" stores 12, and CInt then rounds to an
            ' integer.
            mdtDevice_R.Rows(iAcctType)("covers") = CInt(Val(cboCovers.Text))
            mdtDevice_R.Rows(iAcctType)("terminalID") = CInt(Val(cboTermID.Text))
            mdtDevice_R.Rows(iAcctType)("prorated") = cbProRate.Checked
            mdtDevice_R.Rows(iAcctType)("vat") = cbValue.Checked
            mdtDevice_R.Rows(iAcctType)("allowcash") = cbCash.Checked

            ' The ignorecsum column has two meanings. For the two Squirrel types it holds a
            ' whole-number credit limit, and for every other type it holds the cbCSUM flag.
            ' sbFillScreen reads it back with the same split.
            Select Case LCase(CStr(lstAccType.Items(lstAccType.SelectedIndex)))
                Case "squirrel - fidelio", "squirrel - prottech"
                    If txtCreditLimit.Text <> "" Then
                        If IsNumeric(txtCreditLimit.Text) Then
                            ' IsNumeric guards CDec, and Int rounds down: "150.75" stores 150, and
                            ' "-2.5" stores -3. Empty or non-numeric text stores 0.
                            mdtDevice_R.Rows(iAcctType)("ignorecsum") = Int(CDec(txtCreditLimit.Text))
                        Else
                            mdtDevice_R.Rows(iAcctType)("ignorecsum") = 0
                        End If
                    Else
                        mdtDevice_R.Rows(iAcctType)("ignorecsum") = 0
                    End If
                Case Else
                    mdtDevice_R.Rows(iAcctType)("ignorecsum") = cbCSUM.Checked
            End Select

            ' Because SetupBindings sets ValueMember to "ID", SelectedValue gives the ComboArray
            ' ID. sbFillScreen assigns that same ID back to SelectedValue.
            mdtDevice_R.Rows(iAcctType)("defguestacct") = cboDefG.SelectedValue
            mdtDevice_R.Rows(iAcctType)("cityacct") = cboCL.SelectedValue
            mdtDevice_R.Rows(iAcctType)("defcityacct") = cboDefC.SelectedValue
            mdtDevice_R.Rows(iAcctType)("lostacct") = cboDefL.SelectedValue
        Catch
        End Try

        'save Revenue center info
        Try
            ' g1 row i holds mdtDevice_R_RC row i - 1, and row 0 is the header. The blank entry
            ' row at the bottom has unset cells; CInt(Nothing) is 0, so that row is skipped.
            For i As Integer = 1 To g1.Rows.Count - 1 ' need Rev center update
                If CInt(g1(i, 0)) <> 0 Then
                    mdtDevice_R_RC.Rows(i - 1).Item("RevCenterNum") = CInt(g1(i, 0))
                    mdtDevice_R_RC.Rows(i - 1).Item("RevCenterDesc") = g1(i, 1)
                End If
            Next 'i

            ' g2 to g5 are written to the row of the currently selected g1 row. Column names take
            ' a two-digit suffix, so i = 3 writes FolioG03. An out-of-range row throws and ends
            ' this block.
            For i As Integer = 1 To g2.Rows.Count - 1
                mdtDevice_R_RC.Rows(g1.Row - 1).Item("FolioG" & Format(i, "00")) = Val(g2(i, 1))
                mdtDevice_R_RC.Rows(g1.Row - 1).Item("FolioD" & Format(i, "00")) = g2(i, 2)
            Next 'i
            For i As Integer = 1 To g3.Rows.Count - 1
                ' g3 column 2 uses the dmFrmTypF map, so its cell value is a g2 row number. SalesF
                ' therefore stores that folio row number, and SalesG stores an account ID.
                mdtDevice_R_RC.Rows(g1.Row - 1).Item("SalesG" & Format(i, "00")) = Val(g3(i, 1))
                mdtDevice_R_RC.Rows(g1.Row - 1).Item("SalesF" & Format(i, "00")) = Val(g3(i, 2))
            Next 'i
            For i As Integer = 1 To g4.Rows.Count - 1
                mdtDevice_R_RC.Rows(g1.Row - 1).Item("TaxG" & Format(i, "00")) = Val(g4(i, 1))
                mdtDevice_R_RC.Rows(g1.Row - 1).Item("TaxF" & Format(i, "00")) = Val(g4(i, 2))
            Next 'i
            ' The g5 rows map to fixed columns: row 1 to Discount, row 2 to Gratuity, row 3 to
            ' AutoGra, row 4 to Payment. G is the account column and F is the folio column.
            mdtDevice_R_RC.Rows(g1.Row - 1).Item("DiscountG") = Val(g5(1, 1))
            mdtDevice_R_RC.Rows(g1.Row - 1).Item("DiscountF") = Val(g5(1, 2))
            mdtDevice_R_RC.Rows(g1.Row - 1).Item("GratuityG") = Val(g5(2, 1))
            mdtDevice_R_RC.Rows(g1.Row - 1).Item("GratuityF") = Val(g5(2, 2))
            mdtDevice_R_RC.Rows(g1.Row - 1).Item("AutoGraG") = Val(g5(3, 1))
            mdtDevice_R_RC.Rows(g1.Row - 1).Item("AutoGraF") = Val(g5(3, 2))
            mdtDevice_R_RC.Rows(g1.Row - 1).Item("PaymentG") = Val(g5(4, 1))
            mdtDevice_R_RC.Rows(g1.Row - 1).Item("PaymentF") = Val(g5(4, 2))
        Catch
        End Try

        Try
            ' Pending edits in bound controls are committed before the updates run. If an update
            ' throws, the tables after it in this order are not written, and the message box shows
            ' the error.
            BindingContext.Item(mdtDevice_R).EndCurrentEdit()
            BindingContext.Item(mdtDevice_R_RC).EndCurrentEdit()
            BindingContext.Item(mdtDevices).EndCurrentEdit()
            BindingContext.Item(mdtDevicePA).EndCurrentEdit()
            BindingContext.Item(mdtDeviceIPC).EndCurrentEdit()

            Globals.Tables.Update(mdtDevice_R)
            Globals.Tables.Update(mdtDevice_R_RC)
            Globals.Tables.Update(mdtDevices)
            Globals.Tables.Update(mdtDevicePA)
            Globals.Tables.Update(mdtDeviceIPC)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Every paint moves the form to the top-left corner, overriding the 2000,2000 position set in
    ''' Load. The Static flag belongs to this form instance, so the list check below runs only on
    ''' the first paint.
    ''' </summary>
    Private Sub frmSetIntAccR_Paint(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Static el As Boolean
        Dim iloop As Short
        Me.Top = 0

        Me.Left = 0

        If el = False Then
            el = True
            ' List index i matches mdtDevice_R row i, because SetupClist adds items in row order.
            ' Selecting a used item now raises SelectedIndexChanged with bFormLoaded true, which
            ' sizes and fills the grids for that type.
            For iloop = 0 To CShort(lstAccType.Items.Count - 1)
                If (mdtDevice_R.Rows(iloop).Item("Is_Used")) Then
                    lstAccType.SetItemChecked(iloop, True)
                    lstAccType.SetSelected(iloop, True)
                End If
            Next 'iLoop
        End If

    End Sub


    ''' <summary>
    ''' Focus returns to the account-type list every time the form is activated.
    ''' </summary>
    Private Sub frmSetIntAccR_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        lstAccType.Focus()
    End Sub

    Private Sub frmSetIntAccR_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The form is translated before any data is loaded.
        Globals.Translate.TranslateForm(Me)

        frmR = Me

        ' The form starts at 2000,2000; its first paint moves it to 0,0.
        Me.Top = 2000
        Me.Left = 2000

        ' The filters are built as literal SQL text, and both name the same fixed ID.
        mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("where INTID = " & "8")
        mdtDevices = Globals.Tables.DeviceInterfaces("where DEVID = " & "8")
        mdtDevicePA = Globals.Tables.PortAssignment("")

        mdtDevice_R = Globals.Tables.DeviceInterface_R("")
        mdtDevice_R_RC = Globals.Tables.DeviceInterface_R_RC("")

        ' These reads sit outside the Try and use row 0, so mdtDevices must hold at least one row.
        csPortDesc = Convert.ToString(mdtDevices.Rows(0)("Description"))
        csDevType = Convert.ToString(mdtDevices.Rows(0)("Type"))
        csIntNum = Convert.ToString(mdtDevices.Rows(0)("DevID"))

        Try
            SetupBindings()

            ' The connection fields are restored only for a non-null numeric port. If any
            ' assignment here throws, the Catch skips the rest of the block, including setting the
            ' radio button.
            If Not IsDBNull(mdtDevices.Rows(0)("port")) Then
                If IsNumeric(mdtDevices.Rows(0)("port")) Then
                    If (mdtDevices.Rows(0)("port")) <> 0 Then
                        cboPort.Text = Convert.ToString(mdtDevices.Rows(0)("port"))
                        cboBaud.Text = Convert.ToString(mdtDevices.Rows(0)("baud"))
                        cboParity.Text = Convert.ToString(mdtDevices.Rows(0)("parity"))
                        cboData.Text = Convert.ToString(mdtDevices.Rows(0)("data_bit"))
                        cboStop.Text = Convert.ToString(mdtDevices.Rows(0)("stop_bit"))
                        If Not IsDBNull(mdtDevices.Rows(0)("DTREnable")) Then chkDTREnable.Checked = Convert.ToBoolean(mdtDevices.Rows(0)("DTREnable"))
                        If Not IsDBNull(mdtDevices.Rows(0)("RTSEnable")) Then chkRTSEnable.Checked = Convert.ToBoolean(mdtDevices.Rows(0)("RTSEnable"))
                        If Not IsDBNull(mdtDevices.Rows(0)("HandShake")) Then cboHandShake.SelectedIndex = mdtDevices.Rows(0)("HandShake")

                        rbSerial.Checked = True
                    Else
                        txtIPAddress.Text = Convert.ToString(mdtDevices.Rows(0)("ip_address"))
                        txtIPPort.Text = Convert.ToString(mdtDevices.Rows(0)("ip_port"))
                        If Not IsDBNull(mdtDevices.Rows(0)("HandShake")) Then cboProtocol.SelectedIndex = mdtDevices.Rows(0)("HandShake")

                        rbIP.Checked = True
                    End If
                End If
            End If

        Catch
        End Try

        ' The grids are cleared before SetupClist and the fill calls put data in them. During
        ' Load, lstAccType has no selection yet, and bFormLoaded blocks its events, so g3 and g4
        ' are sized later when Paint selects an item.
        SetupGrids()
        SetupClist()

        sbFillRevenueCenter(-1)
        sbFillScreen(-1)

        ' This call is made twice. The first applies the IP or serial enabled state, and the
        ' second reapplies it after the EmployeeID block, which enables the serial combos whatever
        ' the mode.
        rbIP_CheckedChanged(sender, e)

        ' Only when the logged-in EmployeeID equals 1 do the connection, account and list controls
        ' stay editable.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            cboPort.Enabled = True
            cboBaud.Enabled = True
            cboParity.Enabled = True
            cboData.Enabled = True
            cboStop.Enabled = True

            cboAcctID.Enabled = True
            cboCovers.Enabled = True
            cboTermID.Enabled = True
            lstAccType.Enabled = True
        Else
            cboPort.Enabled = False
            cboBaud.Enabled = False
            cboParity.Enabled = False
            cboData.Enabled = False
            cboStop.Enabled = False

            cboAcctID.Enabled = False
            cboCovers.Enabled = False
            cboTermID.Enabled = False
            lstAccType.Enabled = False
        End If
        rbIP_CheckedChanged(sender, e)

        ' Set last, so the list events raised while Load builds the screen are ignored.
        bFormLoaded = True
    End Sub

    Private Sub pbMonitor_Click(sender As Object, e As EventArgs) Handles pbMonitor.Click
        ' The log file name is set again before each showing of the monitor form.
        frmMon.LogFileName = Globals.DeviceServer.LogFilePath(csDevType, False)
        frmMon.ShowDialog(Me)
    End Sub


    ''' <summary>
    ''' Adds one checked-list item per mdtDevice_R row in row order, checked from is_used. Save,
    ''' Paint, ItemCheck, sbFillScreen and delete all use this index-to-row match.
    ''' </summary>
    Private Sub SetupClist()

        With mdtDevice_R
            For iloop As Integer = 0 To .Rows.Count - 1

                lstAccType.Items.Add(.Rows(iloop).Item("acnt_type"), .Rows(iloop).Item("is_used"))

            Next
        End With
    End Sub

    Private Sub SetupBindings()

        ' Each combo is built inside its own Try, so one failing query leaves the other combos
        ' still bound.
        Try
            Dim sPtNum As String = Convert.ToString(mdtDevices.Rows(0)("port"))

            ' Lists ports that are free, with an empty Description, plus the port held by this
            ' device. Quotes are doubled for the SQL literal, so a description Bar 'A' becomes
            ' 'Bar ''A'''.
            marrPrtCodes = Utility.BuildComboArray("DevicePortAssignment", "PortNum", "", "", "", _
                                "Description = '' or Description = '" & Replace(csPortDesc, "'", "''") & "'", "", True)

            ' A "0" entry goes first. Because DisplayMember is Description, it shows as 0.
            marrPrtCodes.Insert(0, New ComboArray(Convert.ToString("0")))

            cboPort.DataSource = marrPrtCodes
            cboPort.DisplayMember = "Description"

        Catch
        End Try

        Try
            ' The same ID-to-Description list also feeds the dmFrmTypG map in sbFillF, which the
            ' account columns of g2 to g5 use.
            marrDefG = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "AcctCode", "", "GuestLedger=1 and AcctTypeID in (1,2)", "", True)
            cboDefG.DataSource = marrDefG
            cboDefG.DisplayMember = "Description"
            cboDefG.ValueMember = "ID"
        Catch
        End Try

        Try
            marrCL = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "AcctCode", "", "GuestLedger=1 and AcctTypeID = 2 and AcctPostingTypeID = 17", "", True)
            cboCL.DataSource = marrCL
            cboCL.DisplayMember = "Description"
            cboCL.ValueMember = "ID"
        Catch
        End Try

        Try
            marrDefC = Utility.BuildComboArray("HouseAccount", "Description", "HouseAcctID", "HouseAcctCode", "", "GuestLedger=1", "", True)
            cboDefC.DataSource = marrDefC
            cboDefC.DisplayMember = "Description"
            cboDefC.ValueMember = "ID"
        Catch
        End Try

        Try
            marrLST = Utility.BuildComboArray("HouseAccount", "Description", "HouseAcctID", "HouseAcctCode", "", "GuestLedger=1", "", True)
            cboDefL.DataSource = marrLST
            cboDefL.DisplayMember = "Description"
            cboDefL.ValueMember = "ID"
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' With -1, it picks the first account type whose is_used is set and leaves the control
    ''' visibility unchanged. With a list index, it first shows or hides the controls that match
    ''' that type.
    ''' </summary>
    Private Sub sbFillScreen(ByVal iVal As Short)
        Dim iLoop As Short

        If mdtDevice_R.Rows.Count = 0 Then
            Exit Sub
        End If

        Select Case iVal
            Case -1        '-1 means we want to be smart about this and find first used device
                For iLoop = 0 To CShort(mdtDevice_R.Rows.Count - 1)
                    If mdtDevice_R.Rows(iLoop).Item("is_used") Then Exit For
                Next 'iLoop

                ' If no row is used, the loop ends with iLoop equal to Rows.Count. For example,
                ' with three unused rows, iLoop is 3, 3 >= 3, and row 0 is used.
                iVal = CShort(IIf(iLoop >= mdtDevice_R.Rows.Count, 0, iLoop))
            Case Else

                ' Only these four types change visibility; any other type keeps whatever was shown
                ' before.
                Select Case LCase(CStr(lstAccType.Items(lstAccType.SelectedIndex)))

                    Case "micros 2700/4700", "micros 8700"
                        Label1.Visible = True
                        Label3.Visible = True
                        Label4.Visible = True
                        Label9.Visible = True
                        Label10.Visible = True
                        cboAcctID.Visible = True
                        cboCovers.Visible = True
                        cboTermID.Visible = True
                        txtCreditLimit.Visible = False
                        lblCreditLimit.Visible = False
                        cbProRate.Visible = True
                        cbValue.Visible = True
                        cbCash.Visible = True
                        cbCSUM.Visible = True

                    Case "squirrel - fidelio", "squirrel - prottech"
                        Label1.Visible = False
                        Label3.Visible = False
                        Label4.Visible = False
                        Label9.Visible = False
                        Label10.Visible = True
                        cboAcctID.Visible = False
                        cboCovers.Visible = False
                        cboTermID.Visible = False
                        cbProRate.Visible = False
                        txtCreditLimit.Visible = True
                        lblCreditLimit.Visible = True
                        cbValue.Visible = True
                        cbCash.Visible = True
                        cbCSUM.Visible = False
                End Select

        End Select

        Try
            ' DBNull or unconvertible values throw here, and the Catch skips every remaining
            ' field.
            cboAcctID.Text = mdtDevice_R.Rows(iVal)("acctID")
            cboCovers.Text = mdtDevice_R.Rows(iVal)("covers")
            cboTermID.Text = mdtDevice_R.Rows(iVal)("terminalID")
            cbProRate.Checked = mdtDevice_R.Rows(iVal)("prorated")
            cbValue.Checked = mdtDevice_R.Rows(iVal)("vat")
            cbCash.Checked = mdtDevice_R.Rows(iVal)("allowcash")

            ' With no list item selected, as during Load, Items(-1) throws here. The account
            ' combos below then keep their current selection.
            Select Case LCase(CStr(lstAccType.Items(lstAccType.SelectedIndex)))
                Case "squirrel - fidelio", "squirrel - prottech"
                    txtCreditLimit.Text = mdtDevice_R.Rows(iVal)("ignorecsum")
                Case Else
                    cbCSUM.Checked = mdtDevice_R.Rows(iVal)("ignorecsum")
            End Select

            cboDefG.SelectedValue = mdtDevice_R.Rows(iVal)("defguestacct")
            cboCL.SelectedValue = mdtDevice_R.Rows(iVal)("cityacct")
            cboDefC.SelectedValue = mdtDevice_R.Rows(iVal)("defcityacct")

            cboDefL.SelectedValue = mdtDevice_R.Rows(iVal)("lostacct")

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' With -1, it rebuilds g1 from every revenue-center row, selects g1 row 1 and shows table row
    ''' 0. With a row index, it shows only that row. This method has no Try, so errors reach the
    ''' caller.
    ''' </summary>
    Private Sub sbFillRevenueCenter(ByVal iVal As Short)
        Dim iLoop As Short

        'mdtDevice_R_RC is a list of ALL of the revenue centers for this device
        If iVal < mdtDevice_R_RC.Rows.Count Then
            ' -1 always passes this check. An index equal to the row count, which the blank entry
            ' row of g1 produces, fails it and leaves the grids unchanged.
            Select Case iVal
                Case -1
                    ' The row count is the header, one row per table row and one blank entry row.
                    ' For example, 3 revenue centers give 5 rows: row 0 is the header, rows 1 to 3
                    ' hold data, and row 4 is blank.
                    g1.Rows.Count = mdtDevice_R_RC.Rows.Count + 2
                    For iLoop = 0 To CShort(mdtDevice_R_RC.Rows.Count - 1)
                        g1(iLoop + 1, 0) = mdtDevice_R_RC.Rows(iLoop)("RevCenterNum").ToString
                        g1(iLoop + 1, 1) = mdtDevice_R_RC.Rows(iLoop)("RevCenterDesc")
                    Next 'iLoop
                    If mdtDevice_R_RC.Rows.Count = 0 Then Exit Sub
                    iVal = 0
                    g1.Row = 1
            End Select


            ' g2 always shows five rows, FolioG01 to FolioG05. g3 and g4 instead run to the row
            ' counts the account-type handler set.
            For iLoop = 1 To 5
                g2(iLoop, 0) = iLoop.ToString
                g2(iLoop, 1) = mdtDevice_R_RC.Rows(iVal)("FolioG" & Format(iLoop, "00"))
                g2(iLoop, 2) = mdtDevice_R_RC.Rows(iVal)("FolioD" & Format(iLoop, "00")).ToString
                ' Zero values are shown as blank cells. On save, Val of a blank cell gives 0
                ' again.
                If g2(iLoop, 1) = "0" Then g2(iLoop, 1) = ""
                If g2(iLoop, 2) = "0" Then g2(iLoop, 2) = ""
            Next 'iLoop
            ' The F map is built from g2 column 2, so it must be rebuilt after g2 is filled and
            ' before g3 to g5 use it.
            sbFillF()

            For iLoop = 1 To g3.Rows.Count - 1
                g3(iLoop, 0) = iLoop.ToString
                g3(iLoop, 1) = mdtDevice_R_RC.Rows(iVal)("SalesG" & Format(iLoop, "00"))
                g3(iLoop, 2) = mdtDevice_R_RC.Rows(iVal)("SalesF" & Format(iLoop, "00"))
                If g3(iLoop, 1) = "0" Then g3(iLoop, 1) = ""
                If g3(iLoop, 2) = 0 Then g3(iLoop, 2) = ""
            Next 'iLoop

            For iLoop = 1 To g4.Rows.Count - 1
                g4(iLoop, 0) = iLoop.ToString
                g4(iLoop, 1) = mdtDevice_R_RC.Rows(iVal)("TaxG" & Format(iLoop, "00"))
                g4(iLoop, 2) = mdtDevice_R_RC.Rows(iVal)("TaxF" & Format(iLoop, "00"))
                If g4(iLoop, 1) = "0" Then g4(iLoop, 1) = ""
                If g4(iLoop, 2) = 0 Then g4(iLoop, 2) = ""
            Next 'iLoop

            g5(1, 1) = mdtDevice_R_RC.Rows(iVal)("DiscountG")
            g5(1, 2) = mdtDevice_R_RC.Rows(iVal)("DiscountF")
            g5(2, 1) = mdtDevice_R_RC.Rows(iVal)("GratuityG")
            g5(2, 2) = mdtDevice_R_RC.Rows(iVal)("GratuityF")
            g5(3, 1) = mdtDevice_R_RC.Rows(iVal)("AutoGraG")
            g5(3, 2) = mdtDevice_R_RC.Rows(iVal)("AutoGraF")
            g5(4, 1) = mdtDevice_R_RC.Rows(iVal)("PaymentG")
            g5(4, 2) = mdtDevice_R_RC.Rows(iVal)("PaymentF")
            ' g5 rows 1 to 4 are the Discount, Gratuity, Auto and Payments rows set in SetupGrids.
            For iLoop = 1 To 4
                If g5(iLoop, 1) = "0" Then g5(iLoop, 1) = ""
                If g5(iLoop, 2) = 0 Then g5(iLoop, 2) = ""
            Next

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the two DataMaps. The same Hashtable objects are cleared and refilled, so grids
    ''' that already hold them see the new contents even if an Add throws before the assignments
    ''' below.
    ''' </summary>
    Private Sub sbFillF()

        dmFrmTypG.Clear()
        dmFrmTypF.Clear()


        Try

            ' A duplicate ID makes Hashtable.Add throw. The Catch then leaves dmFrmTypG partly
            ' filled.
            For i As Integer = 0 To cboDefG.Items.Count - 1
                Dim rgs As String = CType(marrDefG(i), ComboArray).Description
                dmFrmTypG.Add(CType(marrDefG(i), ComboArray).ID, rgs)
            Next

            ' The keys are g2 row numbers starting at 1, and empty descriptions are skipped. For
            ' example, rows "Room", "", "Bar" give {1: Room, 3: Bar}.
            For i As Integer = 0 To g2.Rows.Count - 2
                If Not IsNothing(g2(i + 1, 2)) Then
                    If g2(i + 1, 2) <> "" Then
                        dmFrmTypF.Add(i + 1, g2(i + 1, 2))
                    End If
                End If
            Next

            ' Account columns show descriptions for stored IDs, and folio columns show g2
            ' descriptions for stored row numbers. g2 column 2 itself stays plain text.
            g2.Cols(1).DataMap = dmFrmTypG
            g3.Cols(1).DataMap = dmFrmTypG
            g3.Cols(2).DataMap = dmFrmTypF
            g4.Cols(1).DataMap = dmFrmTypG
            g4.Cols(2).DataMap = dmFrmTypF
            g5.Cols(1).DataMap = dmFrmTypG
            g5.Cols(2).DataMap = dmFrmTypF


        Catch
        End Try
    End Sub

    Private Sub lstAccType_SelectedIndexChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles lstAccType.SelectedIndexChanged
        If Not bFormLoaded Then Exit Sub

        Select Case LCase(CStr(lstAccType.Items(lstAccType.SelectedIndex)))
            Case "micros 2700/4700"
                g3.Rows.Count = 5
                g4.Rows.Count = 5
            Case "micros 8700"
                g3.Rows.Count = 17
                g4.Rows.Count = 9
            Case "squirrel - fidelio"
                g3.Rows.Count = 6
                g4.Rows.Count = 2
            Case "squirrel - prottech"
                g3.Rows.Count = 6
                g4.Rows.Count = 3
        End Select

        ' The grids must be sized first, because sbFillRevenueCenter fills g3 and g4 up to their
        ' row counts.
        sbFillScreen(CShort(lstAccType.SelectedIndex))
        sbFillRevenueCenter(-1)

    End Sub

    Private Sub lstAccType_ItemCheck(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstAccType.ItemCheck
        Dim iLoop As Short

        ' Makes the checked list act as a single choice: every item and its Is_Used flag are
        ' cleared, then only the clicked item is set. Forcing NewValue to Checked means a click
        ' can never leave the item unchecked.
        If Not bFormLoaded Then Exit Sub
        ' SetItemChecked raises ItemCheck again, so the flag is cleared here to make those nested
        ' calls return at once.
        bFormLoaded = False

        For iLoop = 0 To CShort(lstAccType.Items.Count - 1)
            lstAccType.SetItemChecked(iLoop, False)
            mdtDevice_R.Rows(iLoop)("Is_Used") = False
        Next 'iLoop
        lstAccType.SetItemChecked(e.Index, True)
        e.NewValue = CheckState.Checked
        mdtDevice_R.Rows(e.Index)("Is_Used") = True

        bFormLoaded = True
    End Sub

    Private Sub pbUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.Click

        sbSaveData()

        ' The device server is notified only after sbSaveData returns. A failed table update is
        ' shown in a message box, but it does not stop this notice.
        Globals.DeviceServer.sbSend(enFNCodesToSRV.DeviceInt_DoChange, csDevType)

    End Sub

    Private Sub pbDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iRow As Integer

        iRow = lstAccType.SelectedIndex

        ' With Option Compare Text, "custom" in any letter case also matches. After a delete, the
        ' list moves to item 0, which raises SelectedIndexChanged.
        If mdtDevice_R.Rows(iRow)("acnt_type") = "Custom" Then
            MsgBox(Me.m_sMsg_35_You_Cannot_delete_the_Custom_format, MsgBoxStyle.Information, Me.m_sMsg_16_Invalid_Function)
            Exit Sub
        End If
        If MsgBox(Me.m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo, MsgBoxStyle.YesNo, Me.m_sMsg_13_Delete_Format) = MsgBoxResult.Yes Then
            mdtDevice_R.Rows(iRow).Delete()
            lstAccType.Items.RemoveAt(iRow)
            lstAccType.SetSelected(0, True)
        End If
    End Sub

    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click
        sbSaveData()

        ' Reloads the saved values, so the screen shows what was stored. For example, credit limit
        ' text "abc" is saved as 0 and then shown as 0.
        sbFillScreen(CShort(lstAccType.SelectedIndex))
    End Sub

    Private Sub pbSave_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        ' The _C image is shown while the pointer is over the button, and the _G image is restored
        ' when it leaves; the other buttons below work the same way.
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub

    Private Sub pbMonitor_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_G")
    End Sub

    Private Sub pbUpdate_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_C")
    End Sub

    Private Sub pbUpdate_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_G")
    End Sub

    Private Sub g1_MouseDown(ByVal sender As System.Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) Handles g1.MouseDown
        Dim iResp As MsgBoxResult

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                ' A left click shows the table row for the current g1 row. Row 0 gives -1 and
                ' rebuilds the whole grid, and the blank last row gives the row count, which
                ' sbFillRevenueCenter ignores.
                sbFillRevenueCenter(CShort(g1.Row - 1))
                Exit Sub
            Case Windows.Forms.MouseButtons.Right
                ' The blank entry row cannot be deleted. A confirmed delete writes mdtDevice_R_RC
                ' to the database at once, without going through sbSaveData.
                If g1.Row = g1.Rows.Count - 1 Then Exit Sub

                iResp = MsgBox(Me.m_sMsg_45_Delete_the_currently_selected_Revenue_C, MsgBoxStyle.YesNo, Me.m_sMsg_22_Delete_Revenue_Center)
                If iResp = MsgBoxResult.Yes Then
                    mdtDevice_R_RC.Rows(g1.Row - 1).Delete()
                    Globals.Tables.Update(mdtDevice_R_RC)
                    g1.RemoveItem(g1.Row)
                End If
        End Select
    End Sub

    Private Sub g1_AfterEdit(ByVal sender As Object, _
    ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g1.AfterEdit
        Dim iRow As Integer

        ' Only an edit in the blank last row adds a revenue center. g1 gets a new blank row, a new
        ' table row is appended at index g1.Row - 1, g2 to g5 are cleared, and sbSaveData writes
        ' the empty mappings into it. For example, with 3 rows and a 5-row g1, editing row 4 adds
        ' table row 3.
        If g1.Row = g1.Rows.Count - 1 Then
            g1.Rows.Count += 1
            Dim dr As DataRow = mdtDevice_R_RC.NewRow
            dr("RevCenterNum") = g1(g1.Row, 0)
            mdtDevice_R_RC.Rows.Add(dr)
            For iRow = 1 To 5
                g2(iRow, 1) = ""
                g2(iRow, 2) = ""
            Next

            For iRow = 1 To g3.Rows.Count - 1
                g3(iRow, 1) = ""
                g3(iRow, 2) = ""
            Next

            For iRow = 1 To g4.Rows.Count - 1
                g4(iRow, 1) = ""
                g4(iRow, 2) = ""
            Next

            For iRow = 1 To 4
                g5(iRow, 1) = ""
                g5(iRow, 2) = ""
            Next
            sbSaveData()
        End If
    End Sub

    Private Sub g1_KeyDown(ByVal sender As System.Object, _
                                     ByVal e As System.Windows.Forms.KeyEventArgs) Handles g1.KeyDown
        Dim iResp As MsgBoxResult
        Select Case e.KeyValue
            Case Keys.Delete
                iResp = MsgBox(Me.m_sMsg_50_Are_you_sure_you_want_to_delete_the_sel, _
                               MsgBoxStyle.YesNo, Me.m_sMsg_24_Delete_the_Selected_item)
                If iResp = MsgBoxResult.Yes Then
                    ' This check comes after the first prompt, so the blank entry row still asks
                    ' once before being ignored. Two confirmations are needed before the row is
                    ' deleted and written.
                    If g1.Row = g1.Rows.Count - 1 Then Exit Sub
                    iResp = MsgBox(Me.m_sMsg_45_Delete_the_currently_selected_Revenue_C, _
                                   MsgBoxStyle.YesNo, Me.m_sMsg_22_Delete_Revenue_Center)
                    If iResp = MsgBoxResult.Yes Then
                        mdtDevice_R_RC.Rows(g1.Row - 1).Delete()
                        Globals.Tables.Update(mdtDevice_R_RC)
                        g1.RemoveItem(g1.Row)
                    End If
                End If
        End Select
    End Sub

    Private Sub g2_KeyDown(ByVal sender As System.Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs) Handles g2.KeyDown
        Dim iResp As MsgBoxResult
        Select Case e.KeyValue
            Case Keys.Delete
                iResp = MsgBox(Me.m_sMsg_50_Are_you_sure_you_want_to_delete_the_sel, _
                               MsgBoxStyle.YesNo, Me.m_sMsg_24_Delete_the_Selected_item)
                If iResp = MsgBoxResult.Yes Then
                    g2(g2.Row, 1) = ""
                    g2(g2.Row, 2) = ""
                    ' The F map is rebuilt, so the folio columns of g3 to g5 no longer offer the
                    ' cleared g2 row.
                    sbFillF()
                End If


        End Select


    End Sub

    Private Sub g3_KeyDown(ByVal sender As System.Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs) Handles g3.KeyDown
        Dim iResp As MsgBoxResult
        Select Case e.KeyValue
            Case Keys.Delete
                iResp = MsgBox(Me.m_sMsg_50_Are_you_sure_you_want_to_delete_the_sel, _
                               MsgBoxStyle.YesNo, Me.m_sMsg_24_Delete_the_Selected_item)
                If iResp = MsgBoxResult.Yes Then
                    ' Only the grid is cleared. The table gets 0 for both columns at the next
                    ' sbSaveData.
                    g3(g3.Row, 1) = ""
                    g3(g3.Row, 2) = ""
                End If

        End Select
    End Sub

    Private Sub g4_KeyDown(ByVal sender As System.Object, _
                                   ByVal e As System.Windows.Forms.KeyEventArgs) Handles g4.KeyDown
        Dim iResp As MsgBoxResult
        Select Case e.KeyValue
            Case Keys.Delete
                iResp = MsgBox(Me.m_sMsg_50_Are_you_sure_you_want_to_delete_the_sel, _
                               MsgBoxStyle.YesNo, Me.m_sMsg_24_Delete_the_Selected_item)
                If iResp = MsgBoxResult.Yes Then
                    g4(g4.Row, 1) = ""
                    g4(g4.Row, 2) = ""
                End If
        End Select
    End Sub

    Private Sub g5_KeyDown(ByVal sender As System.Object, _
                                  ByVal e As System.Windows.Forms.KeyEventArgs) Handles g5.KeyDown
        Dim iResp As MsgBoxResult
        Select Case e.KeyValue
            Case Keys.Delete
                iResp = MsgBox(Me.m_sMsg_50_Are_you_sure_you_want_to_delete_the_sel, _
                               MsgBoxStyle.YesNo, Me.m_sMsg_24_Delete_the_Selected_item)
                If iResp = MsgBoxResult.Yes Then
                    g5(g5.Row, 1) = ""
                    g5(g5.Row, 2) = ""
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Also raised when rbIP is unchecked, and called directly from Load. The active mode's fields
    ''' are enabled only for EmployeeID 1, and the other mode's fields are always disabled.
    ''' </summary>
    Private Sub rbIP_CheckedChanged(sender As Object, e As EventArgs) Handles rbIP.CheckedChanged
        If rbIP.Checked Then
            lblIPAddress.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            txtIPAddress.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            lblIPPort.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            txtIPPort.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1

            ' Label2 and Label27 to Label30 are enabled and disabled together with the serial-port
            ' controls.
            Label2.Enabled = False
            Label27.Enabled = False
            Label30.Enabled = False
            Label28.Enabled = False
            Label29.Enabled = False

            cboPort.Enabled = False
            cboBaud.Enabled = False
            cboParity.Enabled = False
            cboData.Enabled = False
            cboStop.Enabled = False
            chkDTREnable.Enabled = False
            chkRTSEnable.Enabled = False
            cboHandShake.Enabled = False
        Else
            lblIPAddress.Enabled = False
            txtIPAddress.Enabled = False
            lblIPPort.Enabled = False
            txtIPPort.Enabled = False

            Label2.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            Label27.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            Label30.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            Label28.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            Label29.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1

            cboPort.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            cboBaud.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            cboParity.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            cboData.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            cboStop.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            chkDTREnable.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            chkRTSEnable.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            cboHandShake.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
        End If
    End Sub

End Class
