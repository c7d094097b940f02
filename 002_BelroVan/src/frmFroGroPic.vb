' Shows a group's room allocation, pickup and remaining or dropped counts as a grid of room-type
' blocks laid against the nights of the stay. Loading the form translates it and calls
' RefreshGrid. RefreshGrid fetches a DataSet for the group ID given to the constructor and calls
' SetUpGrid only when the RoomPickup table has rows. SetUpGrid sizes the grid from the first row's
' arrival and departure dates and from the RoomTypes row count. It then writes each pickup row
' into the date column whose caption matches its reserved date. Option Compare Text makes the
' room-type and caption comparisons case-insensitive.
Option Compare Text

Imports BelroVan.Business

Public Class frmFroGroPic
    ''' <summary>
    ''' Default wording for the group box caption and the grid labels; SetUpGrid reads these fields
    ''' each time it builds the grid.
    ''' </summary>
    Public m_sMsg_Room_Pickup_for_Group As String = "Room Pickup for Group"
    Public m_sMsg_Event As String = "Event"
    Public m_sMsg_Room_Type As String = "Room Type"
    Public m_sMsg_Rms As String = "Rms"
    Public m_sMsg_ALLOCATION As String = "ALLOCATION"
    Public m_sMsg_PICKUP As String = "PICKUP"
    Public m_sMsg_DROPPED As String = "DROPPED"
    Public m_sMsg_REMAINING As String = "REMAINING"
    Public m_sMsg_TOTAL As String = "TOTAL"

    ''' <summary>
    ''' Replaced by each RefreshGrid call; SetUpGrid reads the RoomPickup and RoomTypes tables from
    ''' it.
    ''' </summary>
    Private mds As DataSet = New System.Data.DataSet
    ''' <summary>
    ''' Stays 0 when the parameterless constructor is used, so the fetch then runs for group ID 0.
    ''' </summary>
    Private miGroupID As Integer

#Region "Constructors"
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal iGroupID As Integer)
        InitializeComponent()
        miGroupID = iGroupID
    End Sub

#End Region

#Region "Form Events"

    Private Sub frmFroGroPic_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        RefreshGrid()
    End Sub


#End Region

#Region "Methods"
    Private Sub RefreshGrid()
        Try
            mds = Reservation.GetRoomPickUp(miGroupID)
            ' SetUpGrid reads Rows(0) without checking, so an empty result must stop here, and the
            ' grid is then left unbuilt.
            If mds.Tables("RoomPickup").Rows.Count = 0 Then Exit Sub
            Call SetUpGrid()
        Catch ex As Exception
            ' Any failure in the fetch or the grid build lands here, which can leave the grid
            ' partly filled.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub SetUpGrid()

        Dim iColumn As Integer, iCtr As Integer, iLast As Integer
        Dim csRev As C1.Win.C1FlexGrid.CellStyle, csDropped As C1.Win.C1FlexGrid.CellStyle

        Me.grpAllocations.Text = m_sMsg_Room_Pickup_for_Group + ": " & mds.Tables("RoomPickUp").Rows(0).Item("GroupName") & "  -  " & m_sMsg_Event & ": " & mds.Tables("RoomPickUp").Rows(0).Item("EventName")

        With Me.grdRoomList

            csRev = CType(Me.grdRoomList, C1.Win.C1FlexGrid.C1FlexGrid).Styles.Add("Allocation")
            csRev.BackColor = System.Drawing.Color.LightGoldenrodYellow

            csDropped = CType(Me.grdRoomList, C1.Win.C1FlexGrid.C1FlexGrid).Styles.Add("Dropped")
            csDropped.ForeColor = Color.Red

            'Space Columns
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill

            ' Columns 2 and 3 hold the room type and the row label, and the date columns start at
            ' 4.
            .Cols(0).Visible = False
            .Cols(1).Visible = False

            .Cols(2).Width = 70
            .Cols(3).Width = 120
            .Cols(2).Caption = mds.Tables("RoomPickUp").Rows(0).Item("EventName")
            .Cols(3).Caption = Nothing

            .Cols(2).AllowMerging = True

            Me.grdRoomList(1, 2) = m_sMsg_Room_Type
            Me.grdRoomList(1, 3) = ""

            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
            If Not (mds Is Nothing) Then

                If mds.Tables("RoomPickup").Rows.Count > 0 Then

                    ' Gives the night count minus one: arriving on the 1st and departing on the
                    ' 4th gives a DateDiff of 3, so iLast is 2.
                    iLast = DateDiff(DateInterval.Day, CDate(mds.Tables("RoomPickup").Rows(0).Item("ArrivalDate")), CDate(mds.Tables("RoomPickup").Rows(0).Item("DepartureDate")))
                    iLast -= 1

                    With Me.grdRoomList
                        ' Uses three rows per room type plus five more: with 2 room types that is
                        ' 11 rows, with blocks at rows 2-4 and 5-7 and the totals at row 8.
                        .Rows.Count = mds.Tables("RoomTypes").Rows.Count * 3
                        .Rows.Count = .Rows.Count + 5

                        ' With iLast at 2 this makes 7 columns, so columns 4 to 6 cover the three
                        ' nights from the arrival date.
                        .Cols.Count = 5 + iLast

                        Dim iLoop As Integer = 0
                        For iColumn = 4 To .Cols.Count - 1
                            .Cols(iColumn).Width = 60
                            ' Each caption is the arrival date plus the column's offset, and the
                            ' data loop later matches on this formatted text.
                            .Cols(iColumn).Caption = Globals.VM_Date.FmtDayMonth(DateAdd(DateInterval.Day, iLoop, CDate(mds.Tables("RoomPickup").Rows(0).Item("ArrivalDate"))))
                            Me.grdRoomList(1, iColumn) = "# " + m_sMsg_Rms
                            iLoop = iLoop + 1
                        Next

                    End With

                    Dim sRoomType As String, iR As Integer, iC As Integer
                    sRoomType = mds.Tables("RoomPickup").Rows(0).Item("RoomType")
                    iR = 2
                    Me.grdRoomList(iR, 2) = mds.Tables("RoomPickup").Rows(0).Item("RoomType")
                    Me.grdRoomList(iR, 3) = m_sMsg_ALLOCATION
                    Me.grdRoomList(iR + 1, 3) = m_sMsg_PICKUP

                    ' Once the accounting date reaches the group's drop date, the third row is
                    ' labelled DROPPED, otherwise REMAINING; the same test repeats for each new
                    ' block.
                    If Utility.AccountingTimeStamp().Date >= Reservation.GetAllocationDropDate(miGroupID) Then
                        Me.grdRoomList(iR + 2, 3) = m_sMsg_DROPPED
                    Else
                        Me.grdRoomList(iR + 2, 3) = m_sMsg_REMAINING
                    End If


                    ' A new three-row block starts whenever the room type differs from the
                    ' previous row's, so rows for one room type must come together to share a
                    ' block.
                    For iCtr = 0 To mds.Tables("RoomPickup").Rows.Count - 1
                        If mds.Tables("RoomPickup").Rows(iCtr).Item("RoomType") <> sRoomType Then

                            iR = iR + 3
                            sRoomType = mds.Tables("RoomPickup").Rows(iCtr).Item("RoomType")
                            Me.grdRoomList(iR, 2) = sRoomType
                            Me.grdRoomList(iR, 3) = m_sMsg_ALLOCATION
                            Me.grdRoomList(iR + 1, 3) = m_sMsg_PICKUP

                            If Utility.AccountingTimeStamp().Date >= Reservation.GetAllocationDropDate(miGroupID) Then
                                Me.grdRoomList(iR + 2, 3) = m_sMsg_DROPPED
                            Else
                                Me.grdRoomList(iR + 2, 3) = m_sMsg_REMAINING
                            End If

                        End If

                        For iC = 4 To .Cols.Count - 1
                            ' Finds the date column whose caption equals the row's reserved date
                            ' in the same format; a date outside the stay matches no column and is
                            ' not shown.
                            If Globals.VM_Date.FmtDayMonth(CDate(mds.Tables("RoomPickup").Rows(iCtr).Item("DateReserved"))) = .Cols(iC).Caption Then
                                Me.grdRoomList(iR, iC) = mds.Tables("RoomPickup").Rows(iCtr).Item("Allocation")
                                .SetCellStyle(iR, iC, csRev)
                                Me.grdRoomList(iR + 1, iC) = mds.Tables("RoomPickup").Rows(iCtr).Item("Pickup")
                                Me.grdRoomList(iR + 2, iC) = mds.Tables("RoomPickup").Rows(iCtr).Item("Remaining")

                                ' The remaining counts turn red once the allocation has dropped, as
                                ' the label reads DROPPED.
                                If Reservation.HasAllocDropped(miGroupID, CDate(mds.Tables("RoomPickup").Rows(iCtr).Item("DateReserved"))) Then
                                    .SetCellStyle(iR + 2, iC, csDropped)
                                End If

                                ' Stops at the first matching column, so each data row fills one
                                ' column only.
                                Exit For
                            End If
                        Next
                    Next

                    'Totals Row
                    Dim iTotalsRow As Integer = 0
                    ' Falls just below the last room-type block, as worked out for the row count
                    ' above.
                    iTotalsRow = .Rows.Count - 3
                    Me.grdRoomList(iTotalsRow, 2) = m_sMsg_TOTAL

                End If
            End If
        End With

    End Sub

#End Region

End Class
