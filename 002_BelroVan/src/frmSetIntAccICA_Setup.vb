' Edits the call-accounting rate setup. On load it fetches a header row and a table of rate item
' rows through DeviceInterface, fills the guest-type combo, and copies the item row whose index
' equals the combo index into grid g1, where rows 2–13 are call categories and columns 1–6 are the
' rate fields. Picking another combo entry reloads the grid from the item row with that index. On
' close the header controls and the grid are written back into the two data sets, and only changed
' rows are passed to Business.Management.UpdateDataSet. Option Compare Text makes the string
' comparisons below case-insensitive, including the Select Case in SetupCombos.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

''' <summary>
''' The layout of g1 is shared by SetupGrids, ShowItems and OnClosed: rows 0 and 1 are headings,
''' column 0 holds category names, and cell (row, col) for rows 2–13 and columns 1–6 maps to one
''' item column.
''' </summary>
Public Class frmSetIntAccICA_Setup

    ''' <summary>
    ''' Public text used for the form title, the grid headings and the combo entries; being public
    ''' fields, code outside the form can assign other text before Load builds the grid and combo.
    ''' </summary>
    Public m_sMsg_27_Image_Call_Accounting_Setup As String = "Image Call Accounting Setup"
    Public m_sMsg_5_Grace As String = "Grace"
    Public m_sMsg_6_Charge As String = "Charge"
    Public m_sMsg_5_Hotel As String = "Hotel"
    Public m_sMsg_7_Seconds As String = "Seconds"
    Public m_sMsg_4_Flat As String = "Flat"
    Public m_sMsg_12_First_Minute As String = "First Minute"
    Public m_sMsg_12_Add_Minutes As String = "Add. Minutes"
    Public m_sMsg_4_Cost As String = "Cost"
    Public m_sMsg_17_Credit_Card_Calls As String = "Credit Card Calls"
    Public m_sMsg_15_Information_411 As String = "Information 411"
    Public m_sMsg_20_Information_5551212 As String = "Information 555-1212"
    Public m_sMsg_17_Local_1_Default As String = "Local 1 (Default)"
    Public m_sMsg_7_Local_2 As String = "Local 2"
    Public m_sMsg_7_Local_3 As String = "Local 3"
    Public m_sMsg_25_Long_Distance_1_Default As String = "Long Distance 1 (Default)"
    Public m_sMsg_15_Long_Distance_2 As String = "Long Distance 2"
    Public m_sMsg_15_Long_Distance_3 As String = "Long Distance 3"
    Public m_sMsg_23_International_Default As String = "International (Default)"
    Public m_sMsg_29_Toll_Free_800866877888855 As String = "Toll Free 800/866/877/888/855"
    Public m_sMsg_16_900_or_976_Calls As String = "900 or 976 Calls"
    Public m_sMsg_7_Default As String = "Default"
    Public m_sMsg_3_UC_VIP As String = "VIP"
    Public m_sMsg_4_UC_CORP As String = "CORP"
    Public m_sMsg_6_UC_MEMBER As String = "MEMBER"
    Public m_sMsg_4_UC_SKIP As String = "SKIP"
    Public m_sMsg_11_UC_DO_NOT_RENT As String = "DO NOT RENT"

    ''' <summary>
    ''' Header data: Tables(0).Rows(0) carries AdminCalls, HomeAC, UseGuestType and GuestType, and
    ''' Load makes sure that row exists.
    ''' </summary>
    Dim mdsDeviceICA_Setup As New DataSet
    ''' <summary>
    ''' Rate items: each row holds grace, charge, flat, first, each and cost fields for all 12 call
    ''' categories, and the row index is used as the guest-type combo index.
    ''' </summary>
    Dim mdsDeviceICA_Setup_I As New DataSet
    Dim mDeviceIFView As New DataView
    Dim mDevicePCView As New DataView
    Dim bFormLoaded As Boolean = False

    ''' <summary>
    ''' Builds headings and layout. It is called at the end of each ShowItems, so the layout is
    ''' applied again every time the grid is refilled.
    ''' </summary>
    Sub SetupGrids()

        Call modUtilities.PaintGrid(g1, 0, 0, 1, g1.Cols.Count - 1, 2, 0, g1.Rows.Count - 1, 0)

        ' Adjacent equal captions in row 0 (Grace over columns 1–2, Charge over columns 3–5) can
        ' merge into one spanning heading above the row 1 subheadings.
        g1.Rows(0).AllowMerging = True

        g1.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        g1.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        g1.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        g1.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        g1.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        g1.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter


        ' Category names are left-aligned and the numeric rate columns are right-aligned.
        g1.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        g1.Cols(1).TextAlign = TextAlignEnum.RightCenter
        g1.Cols(2).TextAlign = TextAlignEnum.RightCenter
        g1.Cols(3).TextAlign = TextAlignEnum.RightCenter
        g1.Cols(4).TextAlign = TextAlignEnum.RightCenter
        g1.Cols(5).TextAlign = TextAlignEnum.RightCenter
        g1.Cols(6).TextAlign = TextAlignEnum.RightCenter

        g1.Cols(0).Width = 192
        g1.Cols(1).Width = 90
        g1.Cols(2).Width = 70
        g1.Cols(3).Width = 70
        g1.Cols(4).Width = 90
        g1.Cols(5).Width = 90
        g1.Cols(6).Width = 90

        ' Two heading rows: row 0 holds the group name and row 1 the specific field, so column 4
        ' reads Charge / First Minute.
        g1(0, 1) = m_sMsg_5_Grace
        g1(0, 2) = m_sMsg_5_Grace
        g1(0, 3) = m_sMsg_6_Charge
        g1(0, 4) = m_sMsg_6_Charge
        g1(0, 5) = m_sMsg_6_Charge
        g1(0, 6) = m_sMsg_5_Hotel

        g1(1, 1) = m_sMsg_7_Seconds
        g1(1, 2) = m_sMsg_6_Charge
        g1(1, 3) = m_sMsg_4_Flat
        g1(1, 4) = m_sMsg_12_First_Minute
        g1(1, 5) = m_sMsg_12_Add_Minutes
        g1(1, 6) = m_sMsg_4_Cost

        ' The order of these category rows must match the row numbers used in ShowItems and
        ' OnClosed, because those methods address cells only by number.
        g1(2, 0) = m_sMsg_17_Credit_Card_Calls
        g1(3, 0) = m_sMsg_15_Information_411
        g1(4, 0) = m_sMsg_20_Information_5551212
        g1(5, 0) = m_sMsg_17_Local_1_Default
        g1(6, 0) = m_sMsg_7_Local_2
        g1(7, 0) = m_sMsg_7_Local_3
        g1(8, 0) = m_sMsg_25_Long_Distance_1_Default
        g1(9, 0) = m_sMsg_15_Long_Distance_2
        g1(10, 0) = m_sMsg_15_Long_Distance_3
        g1(11, 0) = m_sMsg_23_International_Default
        g1(12, 0) = m_sMsg_29_Toll_Free_800866877888855
        g1(13, 0) = m_sMsg_16_900_or_976_Calls
    End Sub

    ''' <summary>
    ''' Saves on every close, whether through pbOK or the window frame, because there is no cancel
    ''' path. Controls are copied into the data sets, and then each data set is sent only if it has
    ''' changes.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        ' The whole save is inside one Try. If any step throws, the remaining assignments and both
        ' updates are skipped without a message, but the base OnClosed still runs.
        Try
            ' The selected combo index picks which item row receives the grid values. With the
            ' checkbox cleared, the combo sits at index 0 (Default), either set in Load or reset
            ' by cbGTR_CheckedChanged.
            Dim iGT As Integer = cboGT.SelectedIndex

            ' rbCAC1 and rbCAC2 are a pair, so storing rbCAC1 alone is enough to restore both in
            ' Load.
            mdsDeviceICA_Setup.Tables(0).Rows(0).Item("AdminCalls") = rbCAC1.Checked
            ' CInt turns the padded text back into a number, for example "045" becomes 45. Text
            ' that is not numeric throws here, which skips the rest of the save.
            mdsDeviceICA_Setup.Tables(0).Rows(0).Item("HomeAC") = CInt(txtHAC.Text)
            mdsDeviceICA_Setup.Tables(0).Rows(0).Item("UseGuestType") = IIf(cbGTR.Checked = True, True, False)
            ' The index is stored even when UseGuestType is False, but Load uses it only when
            ' UseGuestType is True.
            mdsDeviceICA_Setup.Tables(0).Rows(0).Item("GuestType") = iGT

            ' This block is the mirror of ShowItems and uses the same cell-to-column pairs. The
            ' grid holds text after edits, such as "1.50" or "", which the data row has to accept.
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("cc_calls_grace") = g1(2, 1)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("cc_calls_charge") = g1(2, 2)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("cc_calls_flat") = g1(2, 3)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("cc_calls_first") = g1(2, 4)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("cc_calls_each") = g1(2, 5)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("cc_calls_cost") = g1(2, 6)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("info_411_grace") = g1(3, 1)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("info_411_charge") = g1(3, 2)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("info_411_flat") = g1(3, 3)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("info_411_first") = g1(3, 4)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("info_411_each") = g1(3, 5)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("info_411_cost") = g1(3, 6)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("info_1212_grace") = g1(4, 1)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("info_1212_charge") = g1(4, 2)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("info_1212_flat") = g1(4, 3)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("info_1212_first") = g1(4, 4)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("info_1212_each") = g1(4, 5)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("info_1212_cost") = g1(4, 6)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local1_grace") = g1(5, 1)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local1_charge") = g1(5, 2)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local1_flat") = g1(5, 3)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local1_first") = g1(5, 4)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local1_each") = g1(5, 5)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local1_cost") = g1(5, 6)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local2_grace") = g1(6, 1)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local2_charge") = g1(6, 2)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local2_flat") = g1(6, 3)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local2_first") = g1(6, 4)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local2_each") = g1(6, 5)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local2_cost") = g1(6, 6)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local3_grace") = g1(7, 1)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local3_charge") = g1(7, 2)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local3_flat") = g1(7, 3)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local3_first") = g1(7, 4)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local3_each") = g1(7, 5)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("local3_cost") = g1(7, 6)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld1_grace") = g1(8, 1)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld1_charge") = g1(8, 2)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld1_flat") = g1(8, 3)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld1_first") = g1(8, 4)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld1_each") = g1(8, 5)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld1_cost") = g1(8, 6)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld2_grace") = g1(9, 1)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld2_charge") = g1(9, 2)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld2_flat") = g1(9, 3)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld2_first") = g1(9, 4)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld2_each") = g1(9, 5)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld2_cost") = g1(9, 6)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld3_grace") = g1(10, 1)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld3_charge") = g1(10, 2)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld3_flat") = g1(10, 3)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld3_first") = g1(10, 4)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld3_each") = g1(10, 5)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("ld3_cost") = g1(10, 6)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("inter_grace") = g1(11, 1)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("inter_charge") = g1(11, 2)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("inter_flat") = g1(11, 3)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("inter_first") = g1(11, 4)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("inter_each") = g1(11, 5)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("inter_cost") = g1(11, 6)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("tollfree_grace") = g1(12, 1)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("tollfree_charge") = g1(12, 2)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("tollfree_flat") = g1(12, 3)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("tollfree_first") = g1(12, 4)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("tollfree_each") = g1(12, 5)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("tollfree_cost") = g1(12, 6)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("calls_900_grace") = g1(13, 1)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("calls_900_charge") = g1(13, 2)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("calls_900_flat") = g1(13, 3)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("calls_900_first") = g1(13, 4)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("calls_900_each") = g1(13, 5)
            mdsDeviceICA_Setup_I.Tables(0).Rows(iGT).Item("calls_900_cost") = g1(13, 6)

            Dim ds As DataSet
            ' GetChanges returns only added or modified rows. A default row created in Load is
            ' therefore inserted, and an untouched setup sends nothing.
            If mdsDeviceICA_Setup.HasChanges() Then
                ds = mdsDeviceICA_Setup.GetChanges
                Business.Management.UpdateDataSet(ds, "DeviceInterface_ICA_Setup")
            End If

            ' The item rows go to their own table, named separately from the header table.
            If mdsDeviceICA_Setup_I.HasChanges() Then
                ds = mdsDeviceICA_Setup_I.GetChanges
                Business.Management.UpdateDataSet(ds, "DeviceInterface_ICA_Setup_Items")
            End If

        Catch
        End Try
        ' Kept outside the Try so the Closed event still fires after a failed save.
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' Order matters: the data is fetched, then the combo is filled, then default rows are added if
    ''' needed, and only then are the controls set. Setting cboGT.SelectedIndex needs the items
    ''' already in the combo and the item row already present.
    ''' </summary>
    Private Sub frmSetIntAccICA_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Translation runs before the title is set, so the title comes from m_sMsg_27 and not from
        ' the translated form text.
        Globals.Translate.TranslateForm(Me)
        Me.Text = m_sMsg_27_Image_Call_Accounting_Setup

        mdsDeviceICA_Setup = DeviceInterface.GetDeviceInterface_ICA_Setup()
        mdsDeviceICA_Setup_I = DeviceInterface.GetDeviceInterface_ICA_Setup_Items()

        Call SetupCombos()

        Dim dr As DataRow
        Dim iGT As Integer
        ' With an empty header table, a row is created so every later Rows(0) access works. It
        ' starts with admin calls on and home area code 0.
        If mdsDeviceICA_Setup.Tables(0).Rows.Count = 0 Then
            dr = mdsDeviceICA_Setup.Tables(0).NewRow
            dr("AdminCalls") = True
            dr("HomeAC") = 0
            mdsDeviceICA_Setup.Tables(0).Rows.Add(dr)
        End If

        ' With an empty items table, a single row is created so that index 0, the Default entry,
        ' always has a row to show and save.
        If mdsDeviceICA_Setup_I.Tables(0).Rows.Count = 0 Then
            dr = mdsDeviceICA_Setup_I.Tables(0).NewRow
            dr("GuestType") = 0
            mdsDeviceICA_Setup_I.Tables(0).Rows.Add(dr)
        End If

        ' When guest-type rates are enabled, the stored GuestType selects both the combo entry and
        ' the item row. Otherwise the combo controls are disabled and row 0 is shown.
        If mdsDeviceICA_Setup.Tables(0).Rows(0).Item("UseGuestType") Then
            cbGTR.Checked = True
            iGT = mdsDeviceICA_Setup.Tables(0).Rows(0).Item("GuestType")
        Else
            cbGTR.Checked = False
            lblGT.Enabled = False
            cboGT.Enabled = False
            iGT = 0
        End If

        Me.rbCAC1.Checked = mdsDeviceICA_Setup.Tables(0).Rows(0).Item("AdminCalls")
        Me.rbCAC2.Checked = Not mdsDeviceICA_Setup.Tables(0).Rows(0).Item("AdminCalls")
        ' Format pads the area code to three digits, for example 45 shows as "045" and 0 shows as
        ' "000".
        Me.txtHAC.Text = Format(mdsDeviceICA_Setup.Tables(0).Rows(0).Item("HomeAC"), "000")
        ' Setting SelectedIndex raises SelectedIndexChanged, which calls ShowItems for this index.
        Me.cboGT.SelectedIndex = iGT

        ShowItems(iGT)

    End Sub

    ''' <summary>
    ''' Fills cboGT with "Default" at index 0 followed by the guest types from GetGuestType, leaving
    ''' out SKIP and DO NOT RENT. It then swaps known English entries for the message fields.
    ''' </summary>
    Private Sub SetupCombos()
        Dim dsGT As New DataSet
        Dim cur_GT_str As String
        Dim i As Integer

        ' This new DataSet is replaced by the one GetGuestType returns.
        dsGT = DeviceInterface.GetGuestType()
        'Add Default to the dropdown box...
        cboGT.Items.Add("Default")

        'Add GuestTypes to the dropdown box...
        Try
            ' Errors while reading or inserting guest types are swallowed, so the combo keeps
            ' whatever entries were added before the error.
            For i = 0 To dsGT.Tables(0).Rows.Count - 1
                cur_GT_str = dsGT.Tables(0).Rows(i).Item("GuestType")
                ' UCase together with Option Compare Text makes the exclusion match any casing,
                ' for example "Skip" or "do not rent".
                If UCase(cur_GT_str) <> "SKIP" And UCase(cur_GT_str) <> "DO NOT RENT" And UCase(cur_GT_str) <> "SKIP" And UCase(cur_GT_str) <> "DO NOT RENT" Then
                    ' Each guest type is inserted after the Default entry at index 0.
                    cboGT.Items.Insert(i + 1, dsGT.Tables(0).Rows(i).Item("GuestType"))
                End If
            Next
        Catch
        End Try

        'Translate ComboBoxes

        Dim cb_i As Integer
        ' Object, because combo items are whatever was added: the literal "Default" or the raw
        ' GuestType value from the data row.
        Dim cb_item As Object

        ' Only entries equal to one of the listed names are replaced. Any other guest type keeps
        ' its database text.
        For cb_i = 0 To cboGT.Items.Count - 1
            cb_item = cboGT.Items(cb_i)
            Select Case cb_item
                Case "Default"
                    cboGT.Items(cb_i) = m_sMsg_7_Default
                Case "VIP"
                    cboGT.Items(cb_i) = m_sMsg_3_UC_VIP
                Case "CORP"
                    cboGT.Items(cb_i) = m_sMsg_4_UC_CORP
                Case "MEMBER"
                    cboGT.Items(cb_i) = m_sMsg_6_UC_MEMBER
                Case "SKIP"
                    cboGT.Items(cb_i) = m_sMsg_4_UC_SKIP
                Case "DO NOT RENT"
                    cboGT.Items(cb_i) = m_sMsg_11_UC_DO_NOT_RENT
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Opens the local prefix editor modally. This form waits until that dialog closes.
    ''' </summary>
    Private Sub pbLocalPrefix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLocalPrefix.Click
        Dim p As New frmSetIntAccICA_LP
        p.ShowDialog()
    End Sub

    ''' <summary>
    ''' Hover images come in pairs: the "_C" image is shown while the pointer is over the button and
    ''' the "_G" image is restored on leave. Both are looked up under "frmPics" through the
    ''' translator.
    ''' </summary>
    Private Sub pbLocalPrefix_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbLocalPrefix.MouseEnter
        pbLocalPrefix.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLocalPrefix_C")
    End Sub

    Private Sub pbLocalPrefix_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbLocalPrefix.MouseLeave
        pbLocalPrefix.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLocalPrefix_G")
    End Sub

    ''' <summary>
    ''' Opens the long-distance area code editor modally.
    ''' </summary>
    Private Sub pbLDAC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLDAC.Click
        Dim p As New frmSetIntAccICA_LDAC
        p.ShowDialog()
    End Sub

    Private Sub pbLDAC_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbLDAC.MouseEnter
        pbLDAC.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLDAC_C")
    End Sub

    Private Sub pbLDAC_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbLDAC.MouseLeave
        pbLDAC.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLDAC_G")
    End Sub

    ''' <summary>
    ''' Opens the international editor modally.
    ''' </summary>
    Private Sub pbInter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbInter.Click
        Dim p As New frmSetIntAccICA_INT
        p.ShowDialog()
    End Sub

    Private Sub pbInter_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbInter.MouseEnter
        pbInter.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbInter_C")
    End Sub

    Private Sub pbInter_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbInter.MouseLeave
        pbInter.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbInter_G")
    End Sub

    ''' <summary>
    ''' Closing is the save action, because OnClosed writes the data back.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Me.Close()
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_C")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_G")
    End Sub

    ''' <summary>
    ''' Keeps flat pricing and per-minute pricing exclusive on one row. Example: typing 1.5 in First
    ''' Minute with Add. Minutes empty clears Flat, shows "1.50", and copies "1.50" to Add. Minutes.
    ''' Typing a Flat value clears both minute columns. The grace columns 1 and 2 are left as typed.
    ''' </summary>
    Private Sub g1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g1.AfterEdit
        Select Case e.Col
            Case 3     '' Flat Charge
                g1(e.Row, 4) = ""
                g1(e.Row, 5) = ""
                ' Val reads the leading number and yields 0 when there is none, so "abc" becomes
                ' "0.00" and "2,5" becomes "2.00".
                g1(e.Row, e.Col) = Format(Val(g1(e.Row, e.Col)), "0.00")
            Case 4, 5  '' First Minute, Add. Minutes
                g1(e.Row, 3) = ""
                g1(e.Row, e.Col) = Format(Val(g1(e.Row, e.Col)), "0.00")
                ' A missing partner rate is filled from the one just entered, so both minute
                ' columns end up with a value.
                If e.Col = 4 And g1(e.Row, 5).ToString = "" Then
                    g1(e.Row, 5) = g1(e.Row, 4)
                End If
                If e.Col = 5 And g1(e.Row, 4).ToString = "" Then
                    g1(e.Row, 4) = g1(e.Row, 5)
                End If
            Case 6     '' Hotel Rate
                g1(e.Row, e.Col) = Format(Val(g1(e.Row, e.Col)), "0.00")
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Refills the grid from the item row with the new index. Grid edits made under the previous
    ''' index are not copied to its row first. Only what the grid shows at close is saved, and it
    ''' goes to the index selected then.
    ''' </summary>
    Private Sub cboGT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGT.SelectedIndexChanged
        Dim iGT As Integer = cboGT.SelectedIndex
        ShowItems(iGT)
    End Sub

    ''' <summary>
    ''' Clearing the checkbox resets the combo to Default (index 0). The resulting
    ''' SelectedIndexChanged shows row 0.
    ''' </summary>
    Private Sub cbGTR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbGTR.CheckedChanged
        If cbGTR.Checked Then
            lblGT.Enabled = True
            cboGT.Enabled = True
        Else
            lblGT.Enabled = False
            cboGT.Enabled = False
            cboGT.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Copies the 72 rate fields (12 categories × 6 columns) of item row iVal into grid rows 2–13
    ''' and columns 1–6. iVal must be a valid row index of the items table.
    ''' </summary>
    Private Sub ShowItems(ByVal iVal As Integer)

        g1(2, 1) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("cc_calls_grace")
        g1(2, 2) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("cc_calls_charge")
        g1(2, 3) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("cc_calls_flat")
        g1(2, 4) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("cc_calls_first")
        g1(2, 5) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("cc_calls_each")
        g1(2, 6) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("cc_calls_cost")
        g1(3, 1) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("info_411_grace")
        g1(3, 2) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("info_411_charge")
        g1(3, 3) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("info_411_flat")
        g1(3, 4) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("info_411_first")
        g1(3, 5) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("info_411_each")
        g1(3, 6) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("info_411_cost")
        g1(4, 1) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("info_1212_grace")
        g1(4, 2) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("info_1212_charge")
        g1(4, 3) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("info_1212_flat")
        g1(4, 4) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("info_1212_first")
        g1(4, 5) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("info_1212_each")
        g1(4, 6) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("info_1212_cost")
        g1(5, 1) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local1_grace")
        g1(5, 2) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local1_charge")
        g1(5, 3) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local1_flat")
        g1(5, 4) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local1_first")
        g1(5, 5) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local1_each")
        g1(5, 6) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local1_cost")
        g1(6, 1) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local2_grace")
        g1(6, 2) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local2_charge")
        g1(6, 3) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local2_flat")
        g1(6, 4) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local2_first")
        g1(6, 5) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local2_each")
        g1(6, 6) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local2_cost")
        g1(7, 1) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local3_grace")
        g1(7, 2) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local3_charge")
        g1(7, 3) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local3_flat")
        g1(7, 4) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local3_first")
        g1(7, 5) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local3_each")
        g1(7, 6) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("local3_cost")
        g1(8, 1) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld1_grace")
        g1(8, 2) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld1_charge")
        g1(8, 3) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld1_flat")
        g1(8, 4) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld1_first")
        g1(8, 5) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld1_each")
        g1(8, 6) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld1_cost")
        g1(9, 1) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld2_grace")
        g1(9, 2) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld2_charge")
        g1(9, 3) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld2_flat")
        g1(9, 4) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld2_first")
        g1(9, 5) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld2_each")
        g1(9, 6) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld2_cost")
        g1(10, 1) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld3_grace")
        g1(10, 2) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld3_charge")
        g1(10, 3) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld3_flat")
        g1(10, 4) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld3_first")
        g1(10, 5) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld3_each")
        g1(10, 6) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("ld3_cost")
        g1(11, 1) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("inter_grace")
        g1(11, 2) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("inter_charge")
        g1(11, 3) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("inter_flat")
        g1(11, 4) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("inter_first")
        g1(11, 5) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("inter_each")
        g1(11, 6) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("inter_cost")
        g1(12, 1) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("tollfree_grace")
        g1(12, 2) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("tollfree_charge")
        g1(12, 3) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("tollfree_flat")
        g1(12, 4) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("tollfree_first")
        g1(12, 5) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("tollfree_each")
        g1(12, 6) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("tollfree_cost")
        g1(13, 1) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("calls_900_grace")
        g1(13, 2) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("calls_900_charge")
        g1(13, 3) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("calls_900_flat")
        g1(13, 4) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("calls_900_first")
        g1(13, 5) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("calls_900_each")
        g1(13, 6) = mdsDeviceICA_Setup_I.Tables(0).Rows(iVal).Item("calls_900_cost")

        ' Layout and headings are applied after the values, so each refill also restores the
        ' grid's captions and widths.
        Call SetupGrids()

    End Sub

End Class
