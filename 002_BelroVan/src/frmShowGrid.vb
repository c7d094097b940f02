' Shows a member's partner promotions in a grid where the user ticks promotions to register or to
' print. Those ticks are then either sent to the two-way web service interface as registration
' changes or rendered as a report. The caller sets DT and the member fields before the form loads.
' Load binds DT to the grid, grid clicks flip DT's Register and Print values in place, and the
' register and print handlers read those values back from DT. Registration shares the security
' token and the request and response XML kept on Globals.LORDATIX_Interface. With Option Compare
' Text, string comparisons in this file ignore case.
Option Compare Text
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports BelroVan.Business

Public Class frmShowGrid
    
    ''' <summary>
    ''' Member details set by the caller. RefreshReports passes all four as report parameters, and
    ''' sAccNum also becomes the member number sent in the web service requests.
    ''' </summary>
    Public sAccNum, sTier, sFirstName, sLastName As String
    ''' <summary>
    ''' Promotion rows bound to the grid, so this must be assigned before the form loads. The code
    ''' reads the columns Register, Print, PromoID, RegisterCategory and RegisterDate by name.
    ''' </summary>
    Public DT As DataTable

#Region "Translation Declarations"
    ''' <summary>
    ''' Default English texts used for grid captions, the report tab caption and message boxes.
    ''' </summary>
    Public m_sMsg_0xb3a7ba82_Partners_Promotions As String = "Partners Promotions"
    Public m_sMsg_0x1e422177_Registered As String = "Registered"
    Public m_sMsg_0x00045925_Code As String = "Code"
    Public m_sMsg_0x0052e2a5_Title As String = "Title"
    Public m_sMsg_0x00542654_Start As String = "Start"
    Public m_sMsg_0x00004384_End As String = "End"
    Public m_sMsg_0x00000000_Category As String = "Category"
    Public m_sMsg_0x00000000_Warning_cannot_register_multiple_promos_same_category = "Cannot register multiple promos in the same category!"
    Public m_sMsg_0x00574f94_Print As String = "Print"
    Public m_sMsg_0xee0a8f50_A_Promotion_has_not_been_select As String = "A Promotion has not been selected!"
    Public m_sMsg_0x407fa361_Failed As String = "Failed!"
    Public m_sMsg_0xd954de31_Two_Way_interface_is_not_active As String = "Two Way interface is not active!"
    Public m_sMsg_0x4f1c00ac_Member_has_been_successfully_re As String = "Member has been successfully registered!"
    Public m_sMsg_0xdb9979f7_Error_registering_member As String = "Error registering member!"
    Public m_sMsg_0xdeb2b652_Could_not_obtain_Security_Token As String = "Could not obtain Security Token!"
#End Region

    ''' <summary>
    ''' Translation runs after InitializeComponent so that the controls it walks already exist.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Translate controls
        Globals.Translate.TranslateForm(Me)

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Renders the given rows in the report viewer, or shows the warning label instead when there
    ''' are no rows. The member fields are passed as report parameters, and the viewer's first tab
    ''' is retitled.
    ''' </summary>
    Public Sub RefreshReports(filteredDT As DataTable)

        ' The report is looked up by the name "PartnersPromotions" before the Try block, so a
        ' failure here is not handled by this method.
        Dim rpt As ReportDocument = ReportFactory.Get("PartnersPromotions", False, False)
        Cursor.Current = Cursors.WaitCursor

        Try
            ' The viewer is cleared and hidden first, so an empty result never leaves the previous
            ' report on screen.
            Me.m_CrystalViewer.ReportSource = Nothing
            Me.m_CrystalViewer.Visible = False

            If (filteredDT.Rows.Count <= 0) Then
                Me.lblWarning.BringToFront()
                Me.lblWarning.Visible = True
                Me.m_CrystalViewer.Visible = False
                Me.m_CrystalViewer.Enabled = False
                Return
            Else
                Me.lblWarning.Visible = False
                Me.lblWarning.SendToBack()
            End If


            ' Each report parameter gets one discrete value taken from the member fields. The
            ' names LORDATIX_NUM, TIER, FIRST_NAME and LAST_NAME must match the report's own
            ' parameter names.
            Dim pfMemberInfo As CrystalDecisions.Shared.ParameterFields = New CrystalDecisions.Shared.ParameterFields
            Dim paramLORDATIX_Num As ParameterField = New ParameterField
            Dim paramTier As ParameterField = New ParameterField
            Dim paramFirstName As ParameterField = New ParameterField
            Dim paramLastName As ParameterField = New ParameterField

            Dim prValue_LORDATIX_Num As ParameterDiscreteValue = New ParameterDiscreteValue
            Dim prValue_Tier As ParameterDiscreteValue = New ParameterDiscreteValue
            Dim prValue_FirstName As ParameterDiscreteValue = New ParameterDiscreteValue
            Dim prValue_LastName As ParameterDiscreteValue = New ParameterDiscreteValue

            paramLORDATIX_Num.ParameterFieldName = "LORDATIX_NUM"
            paramTier.ParameterFieldName = "TIER"
            paramFirstName.ParameterFieldName = "FIRST_NAME"
            paramLastName.ParameterFieldName = "LAST_NAME"

            prValue_LORDATIX_Num.Value = Me.sAccNum
            prValue_Tier.Value = Me.sTier
            prValue_FirstName.Value = Me.sFirstName
            prValue_LastName.Value = Me.sLastName

            paramLORDATIX_Num.CurrentValues.Add(prValue_LORDATIX_Num)
            paramTier.CurrentValues.Add(prValue_Tier)
            paramFirstName.CurrentValues.Add(prValue_FirstName)
            paramLastName.CurrentValues.Add(prValue_LastName)

            pfMemberInfo.Add(paramLORDATIX_Num)
            pfMemberInfo.Add(paramTier)
            pfMemberInfo.Add(paramFirstName)
            pfMemberInfo.Add(paramLastName)

            ' The filtered table becomes the report's data, while the parameters go to the viewer
            ' rather than to the report document.
            rpt.SetDataSource(filteredDT)
            Me.m_CrystalViewer.ParameterFieldInfo = pfMemberInfo
            Me.m_CrystalViewer.ReportSource = rpt

            Me.m_CrystalViewer.Zoom(1)
            Me.m_CrystalViewer.Visible = True
            Me.m_CrystalViewer.Enabled = True
            Me.m_CrystalViewer.ShowFirstPage()

            ' Walks the viewer's child controls in order, hiding each one until the first PageView
            ' is reached. Inside that PageView, the first child with any tab pages gets its first
            ' tab renamed, and the walk then stops. Controls after the PageView are left as they
            ' are. j is never reset, because only one PageView is ever searched.
            Dim i As Integer = 0
            Dim j As Integer = 0

            While (i < Me.m_CrystalViewer.Controls.Count)
                If (TypeOf Me.m_CrystalViewer.Controls.Item(i) Is CrystalDecisions.Windows.Forms.PageView) Then
                    While (j < Me.m_CrystalViewer.Controls.Item(i).Controls.Count)
                        If (DirectCast(Me.m_CrystalViewer.Controls.Item(i).Controls.Item(j), TabControl).TabPages.Count > 0) Then
                            DirectCast(Me.m_CrystalViewer.Controls.Item(i).Controls.Item(j), TabControl).TabPages.Item(0).Text = m_sMsg_0xb3a7ba82_Partners_Promotions
                            Exit While
                        End If
                        j += 1
                    End While
                    Exit While

                Else
                    Me.m_CrystalViewer.Controls.Item(i).Visible = False
                End If
                i += 1
            End While

        Catch ex As Exception
        End Try

        Cursor.Current = Cursors.Arrow

    End Sub
	
    Private Sub frmShowGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With grdGeneric

            ' Binding DT creates the grid columns, so the column settings below depend on DT's
            ' column order.
            .DataSource = Me.DT
            .SelectionMode = SelectionModeEnum.ListBox

            ' Column 0 is hidden and zero-width. Only columns 1 (Register) and 13 (Print) can be
            ' edited, matching the columns the click handler toggles.
            .Cols(0).Width = 0
            .Cols(0).Visible = False
            .Cols(0).AllowEditing = False

            .Cols(1).Caption = m_sMsg_0x1e422177_Registered
            .Cols(1).Width = 68
            .Cols(1).AllowEditing = True

            .Cols(2).Caption = m_sMsg_0x00045925_Code
            .Cols(2).Width = 100
            .Cols(2).AllowEditing = False

            .Cols(3).Caption = m_sMsg_0x0052e2a5_Title
            .Cols(3).Width = 436
            .Cols(3).AllowEditing = False

            .Cols(4).Caption = m_sMsg_0x00542654_Start
            .Cols(4).Width = 80
            .Cols(4).AllowEditing = False

            .Cols(5).Caption = m_sMsg_0x00004384_End
            .Cols(5).Width = 80
            .Cols(5).AllowEditing = False

            .Cols(6).Visible = False
            .Cols(7).Visible = False
            .Cols(8).Visible = False
            .Cols(9).Visible = False
            .Cols(10).Visible = False

            .Cols(11).Caption = m_sMsg_0x00000000_Category
            .Cols(11).Width = 70
            .Cols(11).AllowEditing = False

            .Cols(12).Visible = False

            .Cols(13).Caption = m_sMsg_0x00574f94_Print
            .Cols(13).Width = 40
            .Cols(13).AllowEditing = True

        End With

    End Sub

    ''' <summary>
    ''' Grid row 0 is the header, so grid row n maps to DT row n-1. This assumes the grid rows keep
    ''' DT's order.
    ''' </summary>
    Private Sub grdGeneric_Click(ByVal sender As Object, ByVal e As EventArgs) Handles grdGeneric.Click
        If (Me.grdGeneric.Row > 0) Then
            With Me.DT.Rows(Me.grdGeneric.Row - 1)

                If (Me.grdGeneric.Col = 1) Then
                    ' Ticking Register is allowed only if no other registered promotion shares
                    ' this row's category; on a conflict the row stays False. Unticking is always
                    ' allowed.
                    If (Not CBool(.Item("Register"))) Then
                        ' Appending "" turns a DBNull category into an empty string, which
                        ' IsUniqueInCategory treats as having no category.
                        If (Me.IsUniqueInCategory(CInt(.Item("PromoID")), .Item("RegisterCategory") & "", Me.DT) = True) Then
                            .Item("Register") = True
                        Else
                            .Item("Register") = False
                            MsgBox(m_sMsg_0x00000000_Warning_cannot_register_multiple_promos_same_category)
                        End If
                    Else
                        .Item("Register") = False
                    End If
                End If

                ' The Print column flips on every click of column 13, without any category check.
                If (Me.grdGeneric.Col = 13) Then
                    .Item("Print") = Not CBool(.Item("Print"))
                End If

            End With
        End If
    End Sub

#Region "Button's Handler Code"
    Private Sub pbClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter
        Me.pbClose.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbClose_C")
    End Sub

    Private Sub pbClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave
        Me.pbClose.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbClose_G")
    End Sub

    Private Sub pbClose_Click(sender As Object, e As EventArgs) Handles pbClose.Click
        Me.Close()
    End Sub

    Private Sub pbRegister_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRegister.MouseEnter
        Me.pbRegister.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLORDATIX_RG_C")
    End Sub

    Private Sub pbRegister_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRegister.MouseLeave
        Me.pbRegister.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLORDATIX_RG_G")
    End Sub

    Private Sub pbRegister_Click(sender As Object, e As EventArgs) Handles pbRegister.Click

        ' Two parallel lists kept index-aligned: a promotion ID and its Y or N value are added
        ' together.
        Dim arrPromosToRegister As ArrayList = New ArrayList
        Dim arrValueToRegister As ArrayList = New ArrayList

        Try

            Dim r As DataRow

            For Each r In Me.DT.Rows
                ' Ticked rows are sent as Y. Unticked rows that have a RegisterDate are sent as N.
                ' For example, a row with Register False and RegisterDate null is not sent at all.
                If (CBool(r("Register"))) Then
                    arrPromosToRegister.Add(r("PromoID"))
                    arrValueToRegister.Add("Y")

                ElseIf (Not IsDBNull(r("RegisterDate"))) Then
                    arrPromosToRegister.Add(r("PromoID"))
                    arrValueToRegister.Add("N")
                End If
            Next

            ' Nothing is sent when there are no changes to make.
            If (arrPromosToRegister.Count <= 0) Then
                MsgBox(m_sMsg_0xee0a8f50_A_Promotion_has_not_been_select)
                Exit Sub
            End If

            ' When the licence flag is set, the "CR2" device must be reported active, with 15000
            ' passed as the wait argument. Otherwise registration stops.
            If (Globals.LicenseKey.CRBestWestern2 AndAlso Not Globals.DeviceServer.isDevActive("CR2", 15000)) Then
                MsgBox(m_sMsg_0xd954de31_Two_Way_interface_is_not_active, , m_sMsg_0x407fa361_Failed)
                Exit Sub
            End If

            Cursor.Current = Cursors.WaitCursor

            'Obtain Security Token
            Globals.LORDATIX_Interface.MemberNumber = Me.sAccNum
            ' The cached token is reused while it is non-empty and no more than 30 minutes old.
            ' For example, a token stamped at 10:00 is still used at 10:30 but fetched again at
            ' 10:31. If ProcessLORDATIX_WS returns False, SecurityToken is left as it was.
            If ((Globals.LORDATIX_Interface.SecurityToken = "") OrElse DateDiff(DateInterval.Minute, Globals.LORDATIX_Interface.SecTokenTimeStamp, Now) > 30) Then
                ' The token request is processed under the same function code as the registration
                ' request. If ProcessLORDATIX_WS returns False, the outer check at the
                ' SecurityToken test below decides the outcome.
                Globals.LORDATIX_Interface.LORDATIX_WS_XML = TwoWay.TW_LORDATIX_WS_GetToken(Globals.LORDATIX_Interface.MemberNumber)
                If (Globals.LORDATIX_Interface.ProcessLORDATIX_WS(enFNCodesToTW.RegisterPromotionsToTW, enQuePrio.MedPriority, 30000)) Then
                    If (InStr(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0) Then
                        ' The token is taken from the SessionToken element inside BwiInfo in the
                        ' returned XML. It is timestamped so that later clicks can reuse it.
                        Globals.LORDATIX_Interface.SecurityToken = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<bwi:BwiInfo", "<bwi:SessionToken", ">", 1, False)
                        Globals.LORDATIX_Interface.SecTokenTimeStamp = Now()
                    Else
                        Globals.LORDATIX_Interface.SecurityToken = ""
                    End If
                End If
            End If

            ' Registration is attempted only when a token is available. Otherwise the last
            ' returned XML is shown to explain the failure.
            If (Globals.LORDATIX_Interface.SecurityToken <> "") Then

                'Register member to Selected Promotions
                Globals.LORDATIX_Interface.LORDATIX_WS_XML = TwoWay.TW_LORDATIX_WS_RegisterPromotions(Globals.LORDATIX_Interface.MemberNumber, arrPromosToRegister, arrValueToRegister)

                ' A reply containing "<Success", in any case, counts as success; any other reply
                ' is shown in full after the error text.
                If (Globals.LORDATIX_Interface.ProcessLORDATIX_WS(enFNCodesToTW.RegisterPromotionsToTW, enQuePrio.MedPriority, 30000)) Then
                    If (InStr(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0) Then
                        MsgBox(m_sMsg_0x4f1c00ac_Member_has_been_successfully_re)
                    Else
                        MsgBox(m_sMsg_0xdb9979f7_Error_registering_member & vbNewLine & vbNewLine & Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML)
                    End If
                End If

            Else
                MsgBox(m_sMsg_0xdeb2b652_Could_not_obtain_Security_Token & vbNewLine & vbNewLine & Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML)
            End If

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox(ex.Message)
        Finally
            ' The Finally restores the cursor on every path. Exceptions are shown to the user
            ' with their message.
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click

        Try

            ' Clone copies DT's columns but no rows, so filteredDT has the same schema for the
            ' report.
            Dim filteredDT As DataTable = Me.DT.Clone
            Dim cnt As Integer

            ' CurrentRows excludes deleted rows, and the filter keeps rows with Print True. For
            ' example, if DT has 3 rows and Print is ticked on 2 of them, filteredDT gets 2 copied
            ' rows; if none are ticked, RefreshReports shows the warning label.
            With New DataView(Me.DT)
                .RowStateFilter = DataViewRowState.CurrentRows
                .RowFilter = "Print=True"
                For cnt = 0 To .Count - 1
                    Dim DR As DataRow = .Item(cnt).Row
                    Dim newRow As DataRow = filteredDT.NewRow()
                    newRow.ItemArray = DR.ItemArray()
                    filteredDT.Rows.Add(newRow)
                Next
            End With

            RefreshReports(filteredDT)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Returns False when another promotion that is already registered has the same category,
    ''' compared without regard to case. For example, promotion 5 in "Spa" conflicts with a
    ''' registered promotion 7 in "SPA". The table is only read.
    ''' </summary>
    Private Function IsUniqueInCategory(ByVal intPromotionID As Integer, ByVal strCategory As String, ByRef dtPromos As DataTable) As Boolean
        Dim result As Boolean = True

        ' An empty category never conflicts, so such a promotion can always be ticked.
        If (strCategory.Length > 0) Then
            For Each dRow As DataRow In dtPromos.Rows
                ' The row for the promotion itself is skipped, so its own Register value does not
                ' count against it.
                If (CInt(dRow("PromoID")) <> intPromotionID) Then
                    If (CBool(dRow("Register"))) Then
                        If (UCase(CStr(dRow("RegisterCategory") & "")) = UCase(strCategory)) Then
                            result = False
                            Exit For
                        End If
                    End If
                End If
            Next
        End If

        Return result
    End Function
End Class
