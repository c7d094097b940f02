' Edits plan code records in a grid and writes them back through EZ_Yield. SetupGrid loads the
' records into mdtPlanCodes and copies each one into grdPCode. Hidden column 0 holds the record
' ID, or -1 for a row not yet saved, and hidden column 13 holds a changed flag. SetupComboBoxes
' and MapComboBoxesToGrid then attach lookup maps so ID and Boolean cells show text. Edits,
' inserts and deletes only set flags or mark DataTable rows; SaveRecords turns flagged rows into
' added or modified rows and sends all pending changes in one UpdateTable call, which OK, Populate
' and UnAssign all run first. Option Compare Text makes the = and Select Case string comparisons
' here case-insensitive.
Option Compare Text

Imports System.Collections
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frm_EYSetPlanCode

  ''' <summary>
  ''' Header captions and message parts read by SetupGrid, grdPCode_KeyDown and
  ''' grdPCode_ValidateEdit. They are public fields, so code that creates the form can replace them
  ''' before Load builds the header row.
  ''' </summary>
  Public m_sMsg_7_VM_Disc As String = "VM Disc"
  Public m_sMsg_7_EY_Plan As String = "EY Plan"
  Public m_sMsg_4_Desc As String = "Desc"
  Public m_sMsg_6_Active As String = "Active"
  Public m_sMsg_7_Last_Rm As String = "Last Rm"
  Public m_sMsg_3_Req As String = "Req"
  Public m_sMsg_7_Mkt_Seg As String = "Mkt Seg"
  Public m_sMsg_9_Reason_CD As String = "Reason CD"
  Public m_sMsg_6_Ref_CD As String = "Ref CD"
  Public m_sMsg_11_Update_Rate As String = "Update Rate"
  Public m_sMsg_13_Update_Status As String = "Update Status"
  Public m_sMsg_7_Private As String = "Private"
  Public m_sMsg_2_No As String = "No"
  Public m_sMsg_3_Yes As String = "Yes"
  Public m_sMsg_6_Remove As String = "Remove"
  Public m_sMsg_8_PlanCode As String = "PlanCode"
  Public m_sMsg_42_should_NOT_be_used_with_Expedia_Interfa As String = "should NOT be used with Expedia Interface!"

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

  End Sub

  ''' <summary>
  ''' Holds the rows last read by GetPlanCodes plus any pending adds, edits and deletes. Grid rows
  ''' are matched to it by EY_PlanCodeID, not by position. Each SetupGrid call replaces it, which
  ''' drops whatever was not saved.
  ''' </summary>
  Private mdtPlanCodes As DataTable

  ''' <summary>
  ''' Lookup lists built by SetupComboBoxes. Each one falls back to an empty list if its query
  ''' throws, which leaves its column with an empty map.
  ''' </summary>
  Private marrDiscount As ArrayList
  Private marrYesNo As ArrayList
  Private marrMktSeg As ArrayList
  Private marrReasonCode As ArrayList
  Private marrRefCode As ArrayList

  Private mInsertPlanCodeID As Integer

  ''' <summary>
  ''' Set only once the first SetupGrid has finished, so grdPCode_AfterEdit marks rows only after
  ''' Load is done.
  ''' </summary>
  Private m_bFormLoaded As Boolean

  Private m_StartLoc As New Point(0, 0)
  'The location to start this form at so the return from the Populate and Unassign doesn't cause a screen flash
  Public Property StartingLoc() As Point
    Get
      Return m_StartLoc
    End Get
    Set(value As Point)
      m_StartLoc = value
    End Set
  End Property

  Private m_bChangesApplied As Boolean

  Private Sub frm_EYSetPlanCode_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
    Me.Location = m_StartLoc
    Call SetupGrid()
    mInsertPlanCodeID = -1

    m_bFormLoaded = True
  End Sub

  Private Sub SetupGrid()

    ' Reloads from the source on every call. btnPopulate_Click and btnUnAssign_Click depend on
    ' this to show the state they have just saved.
    mdtPlanCodes = EZ_Yield.GetPlanCodes("")

    ' Resetting to two rows discards any earlier rows, leaving header row 0 and one blank row. The
    ' loop below adds a row before writing to iIndex + 1, so with 3 records rows 1 to 3 hold data
    ' and row 4 stays blank for entry.
    grdPCode.Rows.Count = 2
    ' Column 0 keeps EY_PlanCodeID and column 13 the changed flag. Both are hidden and read-only
    ' because SaveRecords and DeleteRow read them.
    grdPCode.Cols(0).AllowEditing = False
    grdPCode.Cols(0).Visible = False
    grdPCode.Cols(13).AllowEditing = False
    grdPCode.Cols(13).Visible = False
    PaintGrid(grdPCode, 0, 1, 0, grdPCode.Cols.Count - 1, -1, -1, -1, -1)
    grdPCode.Cols(1).Width = 70
    grdPCode.Cols(2).Width = 70
    grdPCode.Cols(3).Width = 90
    grdPCode.Cols(4).Width = 52
    grdPCode.Cols(5).Width = 60
    grdPCode.Cols(6).Width = 44
    grdPCode.Cols(7).Width = 75
    grdPCode.Cols(8).Width = 76
    grdPCode.Cols(9).Width = 75
    grdPCode.Cols(10).Width = 90
    grdPCode.Cols(11).Width = 98
    grdPCode.Cols(12).Width = 58

    grdPCode.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
    grdPCode.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
    grdPCode.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
    grdPCode.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
    grdPCode.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
    grdPCode.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
    grdPCode.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
    grdPCode.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
    grdPCode.Cols(9).TextAlignFixed = TextAlignEnum.CenterCenter
    grdPCode.Cols(10).TextAlignFixed = TextAlignEnum.CenterCenter
    grdPCode.Cols(11).TextAlignFixed = TextAlignEnum.CenterCenter
    grdPCode.Cols(12).TextAlignFixed = TextAlignEnum.CenterCenter

    grdPCode.Cols(1).TextAlign = TextAlignEnum.LeftCenter
    grdPCode.Cols(2).TextAlign = TextAlignEnum.LeftCenter
    grdPCode.Cols(3).TextAlign = TextAlignEnum.LeftCenter
    grdPCode.Cols(4).TextAlign = TextAlignEnum.CenterCenter
    grdPCode.Cols(5).TextAlign = TextAlignEnum.CenterCenter
    grdPCode.Cols(6).TextAlign = TextAlignEnum.CenterCenter
    grdPCode.Cols(7).TextAlign = TextAlignEnum.LeftCenter
    grdPCode.Cols(8).TextAlign = TextAlignEnum.LeftCenter
    grdPCode.Cols(9).TextAlign = TextAlignEnum.LeftCenter
    grdPCode.Cols(10).TextAlign = TextAlignEnum.CenterCenter
    grdPCode.Cols(11).TextAlign = TextAlignEnum.CenterCenter
    grdPCode.Cols(12).TextAlign = TextAlignEnum.CenterCenter

    grdPCode(0, 1) = m_sMsg_7_VM_Disc
    grdPCode(0, 2) = m_sMsg_7_EY_Plan
    grdPCode(0, 3) = m_sMsg_4_Desc
    grdPCode(0, 4) = m_sMsg_6_Active
    grdPCode(0, 5) = m_sMsg_7_Last_Rm
    grdPCode(0, 6) = m_sMsg_3_Req
    grdPCode(0, 7) = m_sMsg_7_Mkt_Seg
    grdPCode(0, 8) = m_sMsg_9_Reason_CD
    grdPCode(0, 9) = m_sMsg_6_Ref_CD
    grdPCode(0, 10) = m_sMsg_11_Update_Rate
    grdPCode(0, 11) = m_sMsg_13_Update_Status
    grdPCode(0, 12) = m_sMsg_7_Private
    grdPCode.Cols(0).DataType = Type.GetType("System.Int32")

    grdPCode.Cols(1).DataType = Type.GetType("System.Int32")
    grdPCode.Cols(2).DataType = Type.GetType("System.String")
    grdPCode.Cols(3).DataType = Type.GetType("System.String")
    ' Boolean types make these cells hold True or False, which are the keys of the yes/no map that
    ' MapComboBoxesToGrid attaches to columns 5, 6, 10, 11 and 12.
    grdPCode.Cols(4).DataType = Type.GetType("System.Boolean")
    grdPCode.Cols(5).DataType = Type.GetType("System.Boolean")
    grdPCode.Cols(6).DataType = Type.GetType("System.Boolean")
    grdPCode.Cols(7).DataType = Type.GetType("System.Int32")
    grdPCode.Cols(8).DataType = Type.GetType("System.Int32")
    grdPCode.Cols(9).DataType = Type.GetType("System.Int32")
    grdPCode.Cols(10).DataType = Type.GetType("System.Boolean")
    grdPCode.Cols(11).DataType = Type.GetType("System.Boolean")
    grdPCode.Cols(12).DataType = Type.GetType("System.Boolean")
    grdPCode.Cols(13).DataType = Type.GetType("System.Boolean")

    ' The maps are rebuilt after the types are set, so each SetupGrid call also refreshes the
    ' lookup lists.
    Call SetupComboBoxes()

    For iIndex As Integer = 0 To mdtPlanCodes.Rows.Count - 1

      grdPCode.Rows.Add()

      grdPCode(iIndex + 1, 0) = CInt(mdtPlanCodes.Rows(iIndex).Item("EY_PlanCodeID"))
      grdPCode(iIndex + 1, 1) = CInt(mdtPlanCodes.Rows(iIndex).Item("DiscountCodeID"))
      grdPCode(iIndex + 1, 2) = mdtPlanCodes.Rows(iIndex).Item("PlanCode")
      grdPCode(iIndex + 1, 3) = mdtPlanCodes.Rows(iIndex).Item("PlanCodeDesc")
      grdPCode(iIndex + 1, 4) = CBool(mdtPlanCodes.Rows(iIndex).Item("Active"))
      grdPCode(iIndex + 1, 5) = CBool(mdtPlanCodes.Rows(iIndex).Item("LastRoomInvReq"))
      grdPCode(iIndex + 1, 6) = CBool(mdtPlanCodes.Rows(iIndex).Item("ParticipationReq"))
      ' A null lookup ID leaves the cell empty, and SaveRecords writes an empty cell back as
      ' DBNull.
      If mdtPlanCodes.Rows(iIndex).Item("MarketSegmentID") IsNot System.Convert.DBNull Then grdPCode(iIndex + 1, 7) = CInt(mdtPlanCodes.Rows(iIndex).Item("MarketSegmentID"))
      If mdtPlanCodes.Rows(iIndex).Item("ReasonCodeID") IsNot System.Convert.DBNull Then grdPCode(iIndex + 1, 8) = CInt(mdtPlanCodes.Rows(iIndex).Item("ReasonCodeID"))
      If mdtPlanCodes.Rows(iIndex).Item("ReferralMethodID") IsNot System.Convert.DBNull Then grdPCode(iIndex + 1, 9) = CInt(mdtPlanCodes.Rows(iIndex).Item("ReferralMethodID"))
      grdPCode(iIndex + 1, 10) = CBool(mdtPlanCodes.Rows(iIndex).Item("UpdateCRSRates"))
      grdPCode(iIndex + 1, 11) = CBool(mdtPlanCodes.Rows(iIndex).Item("UpdateCRSStatus"))
      grdPCode(iIndex + 1, 12) = CBool(mdtPlanCodes.Rows(iIndex).Item("RatePrivate"))
      ' Loaded rows start unflagged. Only edits and inserts set column 13, so untouched rows are
      ' never copied back.
      grdPCode(iIndex + 1, 13) = False

    Next

  End Sub

  ''' <summary>
  ''' Each lookup loads inside its own Try, so one failing query empties only that list instead of
  ''' stopping the grid setup.
  ''' </summary>
  Private Sub SetupComboBoxes()

    Try
      marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
    Catch
      marrDiscount = New ArrayList()
    End Try

    Try
      marrYesNo = New ArrayList(3)
      ' Inserting at index 0 twice puts Yes ahead of No in the list.
      marrYesNo.Insert(0, New ComboArray(m_sMsg_2_No, 0))
      marrYesNo.Insert(0, New ComboArray(m_sMsg_3_Yes, 1))
    Catch
    End Try

    Try
      marrMktSeg = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
    Catch
      marrMktSeg = New ArrayList()
    End Try

    Try
      marrReasonCode = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
    Catch
      marrReasonCode = New ArrayList()
    End Try

    Try
      marrRefCode = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
    Catch
      marrRefCode = New ArrayList()
    End Try

    Call MapComboBoxesToGrid()

  End Sub

  ''' <summary>
  ''' Turns each lookup list into a Hashtable from stored value to caption and sets it as a column
  ''' DataMap. The grid then stores IDs or Booleans but displays text.
  ''' </summary>
  Private Sub MapComboBoxesToGrid()

    Dim htDiscounts As New Hashtable
    Dim htYesNo As New Hashtable
    Dim htReason As New Hashtable
    Dim htReferral As New Hashtable
    Dim htSegment As New Hashtable

    ' Hashtable.Add throws on a repeated key, so a lookup list with a duplicate ID makes this
    ' method, and SetupGrid with it, fail.
    For Each combo As ComboArray In marrDiscount
      htDiscounts.Add(combo.ID, combo.Description)
    Next

    For Each combo As ComboArray In marrYesNo
      ' Not applies to the whole comparison, so ID 0 becomes key False and ID 1 becomes key True.
      ' These keys match the Boolean values held in the yes/no columns.
      htYesNo.Add(Not combo.ID = 0, combo.Description)
    Next

    For Each combo As ComboArray In marrMktSeg
      htSegment.Add(combo.ID, combo.Description)
    Next

    For Each combo As ComboArray In marrReasonCode
      htReason.Add(combo.ID, combo.Description)
    Next

    For Each combo As ComboArray In marrRefCode
      htReferral.Add(combo.ID, combo.Description)
    Next

    grdPCode.Cols(1).DataMap = htDiscounts
    grdPCode.Cols(5).DataMap = htYesNo
    grdPCode.Cols(6).DataMap = htYesNo
    grdPCode.Cols(7).DataMap = htSegment
    grdPCode.Cols(8).DataMap = htReason
    grdPCode.Cols(9).DataMap = htReferral
    grdPCode.Cols(10).DataMap = htYesNo
    grdPCode.Cols(11).DataMap = htYesNo
    grdPCode.Cols(12).DataMap = htYesNo

  End Sub

  ''' <summary>
  ''' Closes without saving, so pending grid edits are lost. Saves already made by Populate or
  ''' UnAssign remain.
  ''' </summary>
  Private Sub pbCancel_Click(sender As Object, e As System.EventArgs) Handles pbCancel.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  ''' <summary>
  ''' These handlers swap in images held on frmSAM_pic as hover feedback.
  ''' </summary>
  Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
    pbCancel.Image = frmSAM_pic.pbCancel_G.Image
  End Sub

  Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
    pbCancel.Image = frmSAM_pic.pbCancel_B.Image
  End Sub

  Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
    pbOK.Image = frmSAM_pic.pbOK_G.Image
  End Sub

  Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
    pbOK.Image = frmSAM_pic.pbOK_B.Image
  End Sub

  ''' <summary>
  ''' SaveRecords runs before DialogResult is set. If it rethrows from UpdateTable, the exception
  ''' leaves this handler and the form does not close.
  ''' </summary>
  Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
    SaveRecords()
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  ''' <summary>
  ''' Copies every flagged grid row into mdtPlanCodes, then sends all pending changes in one call. A
  ''' flagged row is skipped if its discount column is empty or not above zero, so a blank row added
  ''' by Insert or Enter is ignored until a discount is chosen.
  ''' </summary>
  Private Sub SaveRecords()

    Dim drNew As DataRow
    Dim bChanges As Boolean

    For iRow As Integer = 1 To grdPCode.Rows.Count - 1 Step 1
      ' CInt of a True cell gives -1, which equals True here. An unset or False cell gives 0, and
      ' the row is skipped.
      If CInt(grdPCode.Item(iRow, 13)) = True Then
        If Not Trim(CStr(grdPCode.Item(iRow, 1))) = "" Then
          If CInt(grdPCode.Item(iRow, 1)) > 0 Then
            ' ID -1 marks a row that has never been saved. Insert, Enter, Down, column-9 edits on
            ' the last row, and AfterEdit on an empty ID all set it.
            If CInt(grdPCode.Item(iRow, 0)) = -1 Then
              bChanges = True
              drNew = mdtPlanCodes.NewRow
              drNew("DiscountCodeID") = CInt(grdPCode.Item(iRow, 1))
              drNew("PlanCode") = CStr(grdPCode.Item(iRow, 2))
              ' An empty description is stored as a single space rather than left empty.
              If Not CStr(grdPCode.Item(iRow, 3)) = "" Then
                drNew("PlanCodeDesc") = CStr(grdPCode.Item(iRow, 3))
              Else
                drNew("PlanCodeDesc") = " "
              End If
              ' For a new row, an untouched cell is empty and defaults to True. A cleared box
              ' holds False, whose CStr is "False" rather than "0", so it takes the Else branch
              ' and is stored as False.
              If CStr(grdPCode.Item(iRow, 4)) = "" OrElse CStr(grdPCode.Item(iRow, 4)) = "0" Then
                drNew("Active") = True
              Else : drNew("Active") = CBool(CInt(grdPCode.Item(iRow, 4)))
              End If
              If CStr(grdPCode.Item(iRow, 5)) = "" OrElse CStr(grdPCode.Item(iRow, 5)) = "0" Then
                drNew("LastRoomInvReq") = True
              Else : drNew("LastRoomInvReq") = CBool(CInt(grdPCode.Item(iRow, 5)))
              End If
              If CStr(grdPCode.Item(iRow, 6)) = "" OrElse CStr(grdPCode.Item(iRow, 6)) = "0" Then
                drNew("ParticipationReq") = True
              Else : drNew("ParticipationReq") = CBool(CInt(grdPCode.Item(iRow, 6)))
              End If
              ' An empty or 0 lookup cell is stored as DBNull, matching how SetupGrid leaves null
              ' IDs blank.
              If CStr(grdPCode.Item(iRow, 7)) = "" OrElse CStr(grdPCode.Item(iRow, 7)) = "0" Then
                drNew("MarketSegmentID") = System.Convert.DBNull
              Else : drNew("MarketSegmentID") = CInt(grdPCode.Item(iRow, 7))
              End If
              If CStr(grdPCode.Item(iRow, 8)) = "" OrElse CStr(grdPCode.Item(iRow, 8)) = "0" Then
                drNew("ReasonCodeID") = System.Convert.DBNull
              Else : drNew("ReasonCodeID") = CInt(grdPCode.Item(iRow, 8))
              End If
              If CStr(grdPCode.Item(iRow, 9)) = "" OrElse CStr(grdPCode.Item(iRow, 9)) = "0" Then
                drNew("ReferralMethodID") = System.Convert.DBNull
              Else : drNew("ReferralMethodID") = CInt(grdPCode.Item(iRow, 9))
              End If
              drNew("UpdateCRSRates") = CBool(CInt(grdPCode.Item(iRow, 10)))
              drNew("UpdateCRSStatus") = CBool(CInt(grdPCode.Item(iRow, 11)))
              ' The row is added before RatePrivate is set. The later assignment still lands on
              ' the same added row, so it is sent with that row.
              mdtPlanCodes.Rows.Add(drNew)
              If CStr(grdPCode.Item(iRow, 12)) = "" OrElse CStr(grdPCode.Item(iRow, 12)) = "0" Then
                drNew("RatePrivate") = False
              Else : drNew("RatePrivate") = CBool(CInt(grdPCode.Item(iRow, 12)))
              End If
            Else
              ' bChanges is set for any flagged existing row, even when no DataTable row matches
              ' its ID.
              bChanges = True
              If Not CStr(grdPCode.Item(iRow, 0)) = "" Then
                If Not Trim(CStr(grdPCode.Item(iRow, 1))) = "" Then
                  If CInt(grdPCode.Item(iRow, 1)) > 0 Then
                    ' Filters the current, non-deleted rows on the ID from hidden column 0, and
                    ' the loop edits each match.
                    Dim dvUpdate As New DataView(mdtPlanCodes, "EY_PlanCodeID=" & CStr(grdPCode.Item(iRow, 0)), "EY_PlanCodeID", DataViewRowState.CurrentRows)
                    For Each drvUpdate As DataRowView In dvUpdate
                      ' BeginEdit and EndEdit group the field changes into one edit of the row,
                      ' which leaves it Modified for GetChanges.
                      drvUpdate.BeginEdit()
                      drvUpdate.Item("DiscountCodeID") = CInt(grdPCode.Item(iRow, 1))
                      drvUpdate.Item("PlanCode") = CStr(grdPCode.Item(iRow, 2))
                      If Not CStr(grdPCode.Item(iRow, 3)) = "" Then
                        drvUpdate.Item("PlanCodeDesc") = CStr(grdPCode.Item(iRow, 3))
                      Else
                        drvUpdate.Item("PlanCodeDesc") = " "
                      End If
                      ' Unlike the new-row branch, existing rows take the Boolean cells as they
                      ' are, with no default of True.
                      drvUpdate.Item("Active") = CBool(CInt(grdPCode.Item(iRow, 4)))
                      drvUpdate.Item("LastRoomInvReq") = CBool(CInt(grdPCode.Item(iRow, 5)))
                      drvUpdate.Item("ParticipationReq") = CBool(CInt(grdPCode.Item(iRow, 6)))
                      ' An empty or 0 lookup sets the ID to DBNull, so choosing no value removes a
                      ' segment that was stored before.
                      If Not Trim(CStr(grdPCode.Item(iRow, 7))) = "" And
                      Not Trim(CStr(grdPCode.Item(iRow, 7))) = "0" Then drvUpdate.Item("MarketSegmentID") = CInt(grdPCode.Item(iRow, 7)) Else : drvUpdate.Item("MarketSegmentID") = System.Convert.DBNull
                      If Not Trim(CStr(grdPCode.Item(iRow, 8))) = "" And
                      Not Trim(CStr(grdPCode.Item(iRow, 8))) = "0" Then drvUpdate.Item("ReasonCodeID") = CInt(grdPCode.Item(iRow, 8)) Else : drvUpdate.Item("ReasonCodeID") = System.Convert.DBNull
                      If Not Trim(CStr(grdPCode.Item(iRow, 9))) = "" And
                      Not Trim(CStr(grdPCode.Item(iRow, 9))) = "0" Then drvUpdate.Item("ReferralMethodID") = CInt(grdPCode.Item(iRow, 9)) Else : drvUpdate.Item("ReferralMethodID") = System.Convert.DBNull
                      drvUpdate.Item("UpdateCRSRates") = CBool(CInt(grdPCode.Item(iRow, 10)))
                      drvUpdate.Item("UpdateCRSStatus") = CBool(CInt(grdPCode.Item(iRow, 11)))
                      If CStr(grdPCode.Item(iRow, 12)) = "" OrElse CStr(grdPCode.Item(iRow, 12)) = "0" Then
                        drvUpdate.Item("RatePrivate") = False
                      Else : drvUpdate.Item("RatePrivate") = CBool(CInt(grdPCode.Item(iRow, 12)))
                      End If
                      drvUpdate.EndEdit()
                    Next
                  End If
                End If
              End If
            End If
          End If
        End If
      End If
    Next 'iRow

    ' Deleted rows come only from DeleteRow. Scanning for them lets a save that has deletions but
    ' no flagged rows still reach UpdateTable.
    For Each drRow As DataRow In mdtPlanCodes.Rows
      If drRow.RowState = DataRowState.Deleted Then
        bChanges = True
        Exit For
      End If
    Next

    If bChanges Then
      ' Only added, modified and deleted rows are sent. AcceptChanges runs after the update so the
      ' next save does not resend them. If UpdateTable throws, added rows are removed so the still
      ' flagged grid rows add them again, and other changes stay pending.
      Dim dtChanges As DataTable = mdtPlanCodes.GetChanges

      Try
        EZ_Yield.UpdateTable(dtChanges)
      Catch
        ' Runs backward because RemoveAt shifts the rows after it down. Throw then passes the
        ' original exception on to the caller.
        For i As Integer = mdtPlanCodes.Rows.Count - 1 To 0 Step -1
          If mdtPlanCodes.Rows(i).RowState = DataRowState.Added Then mdtPlanCodes.Rows.RemoveAt(i)
        Next
        Throw
      End Try
      mdtPlanCodes.AcceptChanges()
    End If

  End Sub

  ''' <summary>
  ''' New rows get ID -1 and a set flag, so SaveRecords treats them as inserts once a discount is
  ''' chosen.
  ''' </summary>
  Private Sub grdPCode_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles grdPCode.KeyDown

    Select Case e.KeyCode
      Case Keys.Insert

        grdPCode.Rows.Add()
        grdPCode.Item(grdPCode.Rows.Count - 1, 0) = -1
        grdPCode.Item(grdPCode.Rows.Count - 1, 13) = True
        mInsertPlanCodeID -= 1

      Case Keys.Enter, Keys.Down
        ' Enter or Down on the last row appends another row, so moving past the end always leaves
        ' an editable row.
        If grdPCode.Row = grdPCode.Rows.Count - 1 Then

          grdPCode.Rows.Add()
          grdPCode.Item(grdPCode.Rows.Count - 1, 0) = -1
          grdPCode.Item(grdPCode.Rows.Count - 1, 13) = True
          mInsertPlanCodeID -= 1

        End If

      Case Keys.Delete
        ' Jumps to the Delete label. Every other key leaves at Exit Sub.
        GoTo Delete
    End Select
    '===========================================================================
    Exit Sub
    '===========================================================================

Delete:
    ' While an editor is open the Delete key acts on the cell text. The row is removed only when
    ' no cell is being edited, and only after the user confirms the prompt that names the plan
    ' code.
    If grdPCode.Editor Is Nothing Then
      If MsgBox(m_sMsg_6_Remove & " " & CStr(grdPCode.Item(grdPCode.Row, 2)) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
        Call DeleteRow(CInt(grdPCode.Item(grdPCode.Row, 0)), grdPCode.Row)
      End If
    End If

  End Sub

  ''' <summary>
  ''' A positive ID marks the matching DataTable rows Deleted, so the next SaveRecords sends the
  ''' delete. Rows with ID -1 or 0 exist only in the grid and are just removed from it.
  ''' </summary>
  Private Sub DeleteRow(PlanCodeID As Integer, iRow As Integer)

    If PlanCodeID > 0 Then
      For Each drRow As DataRow In mdtPlanCodes.Rows
        ' Deleted rows are skipped because reading a field of a Deleted DataRow throws.
        If Not drRow.RowState = DataRowState.Deleted Then
          If CInt(drRow.Item("EY_PlanCodeID")) = PlanCodeID Then
            drRow.Delete()
          End If
        End If
      Next
    End If
    grdPCode.RemoveItem(iRow)
  End Sub

  ''' <summary>
  ''' Any edit after load flags its row. A row without an ID, such as the trailing blank row from
  ''' SetupGrid, becomes a new row with ID -1.
  ''' </summary>
  Private Sub grdPCode_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.AfterEdit
    If m_bFormLoaded Then
      grdPCode.Item(e.Row, 13) = True
      If CStr(grdPCode.Item(e.Row, 0)) = "" Then grdPCode.Item(e.Row, 0) = -1
    End If
  End Sub

  ''' <summary>
  ''' Starting an edit in column 9 of the last row appends another flagged row ready for input. Save
  ''' skips that row until a discount is entered.
  ''' </summary>
  Private Sub grdPCode_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPCode.BeforeEdit
    If grdPCode.Row = grdPCode.Rows.Count - 1 Then
      If grdPCode.Col = 9 Then

        mInsertPlanCodeID -= 1

        grdPCode.Rows.Add()
        grdPCode.Item(grdPCode.Rows.Count - 1, 0) = -1
        grdPCode.Item(grdPCode.Rows.Count - 1, 13) = True

      End If
    End If
  End Sub

  ''' <summary>
  ''' Calls EY_PRATE with an empty product list and fixed dates and arguments, and discards any
  ''' result; the grid is not touched.
  ''' </summary>
  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    Dim dt1 As New DataTable
    Dim prod As New ArrayList
    Dim dtStart As New Date(2004, 9, 1)
    Dim dtEnd As New Date(2004, 9, 30)

    EZ_Yield.EY_PRATE(prod, dtStart, dtEnd, 6, "RACK", 0, False)

  End Sub

  ''' <summary>
  ''' Calls PSPECIFIC with one fixed day and fixed arguments and ignores the result. Exceptions are
  ''' not caught here.
  ''' </summary>
  Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
    Dim dt1 As New DataTable
    Dim dtStart As New Date(2004, 8, 1)
    Dim dtEnd As New Date(2004, 8, 1)

    EZ_Yield.PSPECIFIC(dtStart, dtEnd, 6, "RACK")

  End Sub

  ''' <summary>
  ''' Calls PGUARANTEE over a fixed range and ignores the result. Exceptions are not caught here.
  ''' </summary>
  Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
    Dim dt1 As New DataTable
    Dim dtStart As New Date(2004, 5, 4)
    Dim dtEnd As New Date(2005, 12, 15)

    EZ_Yield.PGUARANTEE(dtStart, dtEnd, False)

  End Sub

  ''' <summary>
  ''' Calls PSTATUS five times. The first three cover the single days 25, 26 and 27 of one month.
  ''' The last two cover days 15 to 30, once with the final argument True and once with False. Any
  ''' exception stops the sequence and is shown with its source and stack trace.
  ''' </summary>
  Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
    Dim dt1 As New DataTable
    Dim dtStart As Date
    Dim dtEnd As Date

    Try
      dtStart = New Date(2004, 8, 25)
      dtEnd = dtStart
      EZ_Yield.PSTATUS(dtStart, dtEnd, 0, True)

      dtStart = New Date(2004, 8, 25 + 1)
      dtEnd = dtStart
      EZ_Yield.PSTATUS(dtStart, dtEnd, 0, True)

      dtStart = New Date(2004, 8, 25 + 2)
      dtEnd = dtStart
      EZ_Yield.PSTATUS(dtStart, dtEnd, 0, True)

      dtStart = New Date(2004, 8, 25 - 10)
      dtEnd = New Date(2004, 8, 25 + 5)
      EZ_Yield.PSTATUS(dtStart, dtEnd, 0, True)

      dtStart = New Date(2004, 8, 25 - 10)
      dtEnd = New Date(2004, 8, 25 + 5)
      EZ_Yield.PSTATUS(dtStart, dtEnd, 0, False)

    Catch ex As Exception
      MsgBox(ex.Message & vbCrLf & vbCrLf & ex.Source & vbCrLf & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "PSTATUS")
    End Try

  End Sub

  ''' <summary>
  ''' Only column 2 is checked. A listed code shows a warning, but the edit is not cancelled, so the
  ''' value is still accepted. Errors, such as a missing editor, are swallowed.
  ''' </summary>
  Private Sub grdPCode_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPCode.ValidateEdit

    Try

      Select Case e.Col
        Case 2  'PlanCodes
          ' UCase keeps the code upper case in the message. Matching is already case-insensitive
          ' under Option Compare Text.
          Select Case UCase(grdPCode.Editor.Text)
            Case "1G", "2G", "3G", "4G", "5G", "6G", "7G", "8G", "9G", "10G", "HP"
              MsgBox(m_sMsg_8_PlanCode & " '" & UCase(grdPCode.Editor.Text) & "' " & m_sMsg_42_should_NOT_be_used_with_Expedia_Interfa)
          End Select
      End Select

    Catch ex As Exception
    End Try

  End Sub

  ''' <summary>
  ''' Saves first because SetupGrid reloads from the source and would drop unsaved edits. The dialog
  ''' opens only when the reselected row has a positive, saved ID.
  ''' </summary>
  Private Sub btnPopulate_Click(sender As Object, e As EventArgs) Handles btnPopulate.Click
    Dim sPlanCode As String
    Dim iRow As Integer

    sPlanCode = grdPCode.Item(grdPCode.Row, 2)

    ' An empty cell reads as Nothing, which equals "" in VB, so nothing happens on a blank row.
    If Not sPlanCode = "" Then

      Call SaveRecords()
      Call SetupGrid()
      For iRow = 1 To grdPCode.Rows.Count - 1
        ' The match ignores case and has no Exit For, so if a plan code repeats, the last matching
        ' row is selected.
        If sPlanCode = grdPCode.Item(iRow, 2) Then grdPCode.Row = iRow
      Next
      If CInt(grdPCode.Item(grdPCode.Row, 0)) > 0 Then
        Dim dlg As New frm_EYSetPCPop
        dlg.Mode = frm_EYSetPCPop.PopulateMode.Populate
        dlg.PlanCodeID = grdPCode.Item(grdPCode.Row, 0)
        dlg.ShowDialog()
        dlg.Dispose()
      End If

    End If

  End Sub

  ''' <summary>
  ''' Same steps as btnPopulate_Click, but it opens frm_EYSetPCPop in UnAssign mode.
  ''' </summary>
  Private Sub btnUnAssign_Click(sender As Object, e As EventArgs) Handles btnUnAssign.Click
    Dim sPlanCode As String
    Dim iRow As Integer

    sPlanCode = grdPCode.Item(grdPCode.Row, 2)

    If Not sPlanCode = "" Then

      Call SaveRecords()
      Call SetupGrid()
      For iRow = 1 To grdPCode.Rows.Count - 1
        If sPlanCode = grdPCode.Item(iRow, 2) Then grdPCode.Row = iRow
      Next
      If CInt(grdPCode.Item(grdPCode.Row, 0)) > 0 Then
        Dim dlg As New frm_EYSetPCPop
        dlg.Mode = frm_EYSetPCPop.PopulateMode.UnAssign
        dlg.PlanCodeID = grdPCode.Item(grdPCode.Row, 0)
        dlg.ShowDialog()
        dlg.Dispose()
      End If

    End If

  End Sub

  Private Sub grdPCode_Click(sender As Object, e As EventArgs) Handles grdPCode.Click

  End Sub

End Class
