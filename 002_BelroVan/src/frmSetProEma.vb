' Shows the email directory table in an editable grid, one row per recipient with a name, an
' address and nine report checkboxes, and saves the edits when the form closes. SetupGrid fills
' the grid from dtEmailDirectory, and column 0 of each grid row holds its EmailID so later steps
' can find the matching table row. Edits, the Insert and Delete keys, and moving the cursor into
' the last row change the grid, and the m_bChangesApplied and m_bDeleted flags record that
' something changed. OnClosed then calls ApplyEmail, which copies flagged rows into the table and
' passes it to TwoWay.UpdateTable. Option Compare Text makes the file's string comparisons
' case-insensitive.
Option Compare Text

Imports CrystalDecisions
Imports CrystalDecisions.Windows
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business

Public Class frmSetProEma
    ''' <summary>
    ''' Header and prompt texts. SetupGrid reads them to write the headers, and the Delete key reads
    ''' m_sMsg_Remove. Load calls TranslateForm before SetupGrid, so any change it makes to these
    ''' fields shows up in the headers.
    ''' </summary>
    Public m_sMsg_NAME As String = "NAME"
    Public m_sMsg_EMAIL As String = "EMAIL"
    Public m_sMsg_OPER As String = "OPER"
    Public m_sMsg_TRANS As String = "TRANS"
    Public m_sMsg_LOG As String = "LOG"
    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_TAX As String = "TAX"
    Public m_sMsg_CREDIT As String = "CREDIT"
    Public m_sMsg_CARD As String = "CARD"
    Public m_sMsg_DAILY As String = "DAILY"
    Public m_sMsg_REPORT As String = "REPORT"
    Public m_sMsg_GL As String = "GL"
    Public m_sMsg_MKT As String = "MKT"
    Public m_sMsg_SEG As String = "SEG"
    Public m_sMsg_REASON As String = "REASON"
    Public m_sMsg_STAY As String = "STAY"
    Public m_sMsg_REF As String = "REF"
    Public m_sMsg_CODE As String = "CODE"
    Public m_sMsg_Remove As String = "Remove"

    ''' <summary>
    ''' Backing table for the grid. It is loaded in SetupGrid, rows are deleted from it in
    ''' DeleteRow, and it is written back in ApplyEmail.
    ''' </summary>
    Dim dtEmailDirectory As New DataTable
    ''' <summary>
    ''' Set by any edit or stored-row delete after load, and cleared once ApplyEmail has run.
    ''' ApplyEmail does nothing while this is False.
    ''' </summary>
    Dim m_bChangesApplied As Boolean
    ''' <summary>
    ''' False during Load so that grid activity while filling does not count as user edits.
    ''' </summary>
    Dim m_bFormLoaded As Boolean
    ''' <summary>
    ''' Lets ApplyEmail save when the only change is a deletion, since deletions set no row's change
    ''' flag.
    ''' </summary>
    Dim m_bDeleted As Boolean
    Dim marrFormat As ArrayList

    Private Sub frmSetProEma_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        m_bFormLoaded = False
        m_bDeleted = False

        SetupGrid()

        m_bFormLoaded = True

    End Sub
    ''' <summary>
    ''' Grid layout: column 0 is the hidden EmailID (-1 for a new row), 1 is the name, 2 the
    ''' address, 3 to 11 the report checkboxes, 12 a hidden format value and 13 a hidden per-row
    ''' change flag. Rows 0 and 1 hold a two-line header.
    ''' </summary>
    Private Sub SetupGrid()
        grdEmail.Clear()

        grdEmail.Cols.Count = 14
        ' Three rows are the two header rows plus row 2, which the first directory entry fills.
        ' Rows.Add in the loop then leaves one blank row at the bottom.
        grdEmail.Rows.Count = 3

        dtEmailDirectory = Globals.Tables.EmailDirectory()
        grdEmail.Cols(0).AllowEditing = False
        grdEmail.Cols(0).Visible = False
        grdEmail.Cols(1).AllowEditing = True
        grdEmail.Cols(2).AllowEditing = True
        grdEmail.Cols(3).AllowEditing = True
        grdEmail.Cols(4).AllowEditing = True
        grdEmail.Cols(5).AllowEditing = True
        grdEmail.Cols(6).AllowEditing = True
        grdEmail.Cols(7).AllowEditing = True
        grdEmail.Cols(8).AllowEditing = True
        grdEmail.Cols(9).AllowEditing = True
        grdEmail.Cols(10).AllowEditing = True
        grdEmail.Cols(11).AllowEditing = True
        grdEmail.Cols(12).Visible = False
        grdEmail.Cols(12).AllowEditing = False
        grdEmail.Cols(13).Visible = False
        grdEmail.Cols(13).AllowEditing = False

        grdEmail.Cols(0).DataType = GetType(System.Int32)
        grdEmail.Cols(1).DataType = GetType(System.String)
        grdEmail.Cols(2).DataType = GetType(System.String)
        grdEmail.Cols(3).DataType = GetType(System.Boolean)
        grdEmail.Cols(4).DataType = GetType(System.Boolean)
        grdEmail.Cols(5).DataType = GetType(System.Boolean)
        grdEmail.Cols(6).DataType = GetType(System.Boolean)
        grdEmail.Cols(7).DataType = GetType(System.Boolean)
        grdEmail.Cols(8).DataType = GetType(System.Boolean)
        grdEmail.Cols(9).DataType = GetType(System.Boolean)
        grdEmail.Cols(10).DataType = GetType(System.Boolean)
        grdEmail.Cols(11).DataType = GetType(System.Boolean)
        grdEmail.Cols(12).DataType = GetType(System.Int32)
        grdEmail.Cols(13).DataType = GetType(System.Boolean)

        grdEmail.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(7).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(9).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(10).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(11).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdEmail.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdEmail.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdEmail.Cols(11).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        PaintGrid(grdEmail, 0, 1, 1, grdEmail.Cols.Count - 1, -1, -1, -1, -1)

        grdEmail.Cols(1).Width = 115
        grdEmail.Cols(2).Width = 170
        grdEmail.Cols(3).Width = 71
        grdEmail.Cols(4).Width = 65
        grdEmail.Cols(5).Width = 71
        grdEmail.Cols(6).Width = 71
        grdEmail.Cols(7).Width = 71
        grdEmail.Cols(8).Width = 65
        grdEmail.Cols(9).Width = 60
        grdEmail.Cols(10).Width = 71
        grdEmail.Cols(10).Width = 65
        grdEmail.Cols(11).Width = 65

        ' Each header is split over rows 0 and 1; NAME and EMAIL use only row 1. The pairs follow
        ' the table fields read in the loop below, e.g. column 5 is RmTax.
        grdEmail(1, 1) = m_sMsg_NAME
        grdEmail(1, 2) = m_sMsg_EMAIL
        grdEmail(0, 3) = m_sMsg_OPER
        grdEmail(1, 3) = m_sMsg_TRANS
        grdEmail(0, 4) = m_sMsg_TRANS
        grdEmail(1, 4) = m_sMsg_LOG
        grdEmail(0, 5) = m_sMsg_ROOM
        grdEmail(1, 5) = m_sMsg_TAX
        grdEmail(0, 6) = m_sMsg_CREDIT
        grdEmail(1, 6) = m_sMsg_CARD
        grdEmail(0, 7) = m_sMsg_DAILY
        grdEmail(1, 7) = m_sMsg_REPORT
        grdEmail(0, 8) = m_sMsg_GL
        grdEmail(1, 8) = ""
        grdEmail(0, 9) = m_sMsg_MKT
        grdEmail(1, 9) = m_sMsg_SEG
        grdEmail(0, 10) = m_sMsg_REASON
        grdEmail(1, 10) = m_sMsg_STAY
        grdEmail(0, 11) = m_sMsg_REF
        grdEmail(1, 11) = m_sMsg_CODE

        grdEmail.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdEmail.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Auto

        ' The format map is built before the loop writes the value 1 into column 12.
        Call SetupComboBoxes()


        ' The grid row is i + 1 and the table row is i - 1. With two table rows, Rows.Count goes
        ' from 3 to 5, the data lands in rows 2 and 3, and row 4 stays blank with no ID, so
        ' ApplyEmail treats it as new if it is edited.
        For i As Integer = 1 To dtEmailDirectory.Rows.Count
            grdEmail.Rows.Add()

            grdEmail(i + 1, 0) = CType(dtEmailDirectory.Rows(i - 1)("EmailID"), Integer)
            grdEmail(i + 1, 1) = CType(dtEmailDirectory.Rows(i - 1)("EmailName"), String)
            grdEmail(i + 1, 2) = CType(dtEmailDirectory.Rows(i - 1)("EmailAdd"), String)
            grdEmail(i + 1, 3) = CType(dtEmailDirectory.Rows(i - 1)("OpTran"), Boolean)
            grdEmail(i + 1, 4) = CType(dtEmailDirectory.Rows(i - 1)("TransLog"), Boolean)
            grdEmail(i + 1, 5) = CType(dtEmailDirectory.Rows(i - 1)("RmTax"), Boolean)
            grdEmail(i + 1, 6) = CType(dtEmailDirectory.Rows(i - 1)("CC"), Boolean)
            grdEmail(i + 1, 7) = CType(dtEmailDirectory.Rows(i - 1)("DailyRep"), Boolean)
            grdEmail(i + 1, 8) = CType(dtEmailDirectory.Rows(i - 1)("GL"), Boolean)
            grdEmail(i + 1, 9) = CType(dtEmailDirectory.Rows(i - 1)("MktSeg"), Boolean)
            grdEmail(i + 1, 10) = CType(dtEmailDirectory.Rows(i - 1)("RFS"), Boolean)
            grdEmail(i + 1, 11) = CType(dtEmailDirectory.Rows(i - 1)("RefCode"), Boolean)

            grdEmail(i + 1, 12) = 1
            ' Rows loaded from the table start unflagged, so ApplyEmail writes only the rows the
            ' user edits afterwards.
            grdEmail(i + 1, 13) = False ' This is the change flag


        Next
    End Sub

    ''' <summary>
    ''' Marks the edited row in column 13 so ApplyEmail picks it up, and marks the form as changed.
    ''' </summary>
    Private Sub grdEmail_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdEmail.AfterEdit
        If m_bFormLoaded Then
            grdEmail(e.Row, 13) = True
            m_bChangesApplied = True
        End If

    End Sub

    Private Sub grdEmail_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdEmail.KeyDown

        Select Case e.KeyCode
            ' A row added with Insert gets ID -1, so ApplyEmail adds it as a new table row once it
            ' is edited.
            Case Keys.Insert
                grdEmail.Rows.Add()
                grdEmail(grdEmail.Rows.Count - 1, 0) = -1
                grdEmail(grdEmail.Rows.Count - 1, 13) = False
            Case Keys.Delete
                ' Acts only when no cell editor is open, so Delete while typing edits the cell
                ' text instead of removing the row. The prompt names the row by its column 1 name.
                If grdEmail.Editor Is Nothing Then
                    If MsgBox(m_sMsg_Remove & " " & CStr(grdEmail(grdEmail.Row, 1)) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        DeleteRow((CType(grdEmail(grdEmail.Row, 0), Integer)), grdEmail.Row)
                    End If
                    Exit Sub
                End If
        End Select


    End Sub
    ''' <summary>
    ''' Only a positive ID stands for a stored row, so new rows (ID -1) and the blank bottom row are
    ''' just removed from the grid. Deleted table rows are skipped because their fields cannot be
    ''' read after Delete. Removing an unsaved row sets neither flag.
    ''' </summary>
    Private Sub DeleteRow(ByVal EmailID As Integer, ByVal iRow As Integer)

        If EmailID > 0 Then
            Dim oRow As DataRow
            For Each oRow In dtEmailDirectory.Rows
                If oRow.RowState <> DataRowState.Deleted Then
                    If CType(oRow("EmailID"), Integer) = EmailID Then
                        oRow.Delete()
                        m_bChangesApplied = True
                        m_bDeleted = True
                    End If
                End If
            Next
        End If
        grdEmail.RemoveItem(iRow)
    End Sub

    Private Sub ApplyEmail()

        ' Starts at row 1, so header row 1 is scanned too. Its empty column 13 converts to False,
        ' so it is skipped.
        Dim iRow As Integer = 1
        Dim oRow As DataRow
        Dim bChanged As Boolean = False

        If m_bChangesApplied = True Then
            Do While iRow < grdEmail.Rows.Count

                ' A row is saved only if it was edited and has a non-blank address. An edited row
                ' whose address was blanked is skipped, so a stored row keeps its old values.
                If CType(grdEmail(iRow, 13), Boolean) = True AndAlso Trim(CType(grdEmail(iRow, 2), String)) <> "" Then
                    ' The blank bottom row has Nothing in column 0, which CType turns into 0. The
                    ' Is Nothing test is what sends it down the new-row path.
                    If CType(grdEmail(iRow, 0), Integer) = -1 Or grdEmail(iRow, 0) Is Nothing Then
                        oRow = dtEmailDirectory.NewRow()
                        ' The name is cut to 40 characters and the address to 50, e.g. a
                        ' 60-character address is stored as its first 50.
                        oRow("EmailName") = Strings.Left(CType(grdEmail(iRow, 1), String), 40)
                        oRow("EmailAdd") = Strings.Left(CType(grdEmail(iRow, 2), String), 50)
                        oRow("OpTran") = CType(grdEmail(iRow, 3), Boolean)
                        oRow("TransLog") = CType(grdEmail(iRow, 4), Boolean)
                        oRow("RmTax") = CType(grdEmail(iRow, 5), Boolean)
                        oRow("CC") = CType(grdEmail(iRow, 6), Boolean)
                        oRow("DailyRep") = CType(grdEmail(iRow, 7), Boolean)
                        oRow("GL") = CType(grdEmail(iRow, 8), Boolean)
                        oRow("MktSeg") = CType(grdEmail(iRow, 9), Boolean)
                        oRow("RFS") = CType(grdEmail(iRow, 10), Boolean)
                        oRow("RefCode") = CType(grdEmail(iRow, 11), Boolean)
                        oRow("RepFormatID") = 1
                        dtEmailDirectory.Rows.Add(oRow)
                        bChanged = True
                    Else
                        ' The CurrentRows filter leaves out rows already deleted from the table,
                        ' so an ID removed through DeleteRow finds nothing to update.
                        Dim dv As New DataView(dtEmailDirectory, "EmailID=" & CType(grdEmail(iRow, 0), String), "EmailID", DataViewRowState.CurrentRows)

                        For Each drv As DataRowView In dv
                            drv.BeginEdit()

                            drv("EmailName") = Strings.Left(CType(grdEmail(iRow, 1), String), 40)
                            drv("EmailAdd") = Strings.Left(CType(grdEmail(iRow, 2), String), 50)
                            drv("OpTran") = CType(grdEmail(iRow, 3), Boolean)
                            drv("TransLog") = CType(grdEmail(iRow, 4), Boolean)
                            drv("RmTax") = CType(grdEmail(iRow, 5), Boolean)
                            drv("CC") = CType(grdEmail(iRow, 6), Boolean)
                            drv("DailyRep") = CType(grdEmail(iRow, 7), Boolean)
                            drv("GL") = CType(grdEmail(iRow, 8), Boolean)
                            drv("MktSeg") = CType(grdEmail(iRow, 9), Boolean)
                            drv("RFS") = CType(grdEmail(iRow, 10), Boolean)
                            drv("RefCode") = CType(grdEmail(iRow, 11), Boolean)
                            drv("RepFormatID") = 1

                            drv.EndEdit()
                            bChanged = True
                        Next
                    End If
                End If
                iRow = iRow + 1
            Loop
            ' Deletions count even when no row was edited. AcceptChanges runs after the table is
            ' passed to UpdateTable, so the Added, Modified and Deleted states are still set at
            ' that point; it then clears them so the next save does not send them again.
            If bChanged = True Or m_bDeleted = True Then
                TwoWay.UpdateTable(dtEmailDirectory)
                dtEmailDirectory.AcceptChanges()
            End If
            ' Both flags reset even if no row qualified, for example when the only edits left
            ' addresses blank.
            m_bChangesApplied = False
            m_bDeleted = False
        End If
    End Sub
    ''' <summary>
    ''' Maps the integer format IDs in column 12 to their descriptions from CrystalFormat, with an
    ''' extra first entry of ID -1 ahead of the formats. If building the list or adding a key fails,
    ''' the exception is dropped and column 12 keeps plain integers.
    ''' </summary>
    Private Sub SetupComboBoxes()
        Dim dictData As New Collections.Specialized.ListDictionary

        Try
            marrFormat = Utility.BuildComboArray("CrystalFormat", "FormatDesc", "FormatID", "", "", "", "", True)
            marrFormat.Insert(0, New ComboArray("", -1))
            For Each oItem As ComboArray In marrFormat
                dictData.Add(oItem.ID, oItem.Description)
            Next
            grdEmail.Cols(12).DataMap = dictData
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The grid is saved here, before the base close handling runs. Closing the form is the only
    ''' place shown that calls ApplyEmail.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Call ApplyEmail()
        MyBase.OnClosed(e)
    End Sub

    Private Sub grdEmail_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdEmail.AfterRowColChange
        ' When the cursor moves to column 9 or beyond on the last row, a blank row is added below
        ' with default values. For example, with rows 0 to 4, moving to row 4, column 10 adds row
        ' 5 with ID -1, unchecked boxes and its change flag clear.
        If e.NewRange.c1 >= 9 AndAlso e.NewRange.r1 = grdEmail.Rows.Count - 1 Then
            grdEmail.Rows.Add()
            grdEmail(e.NewRange.r1 + 1, 0) = -1
            grdEmail(e.NewRange.r1 + 1, 1) = ""
            grdEmail(e.NewRange.r1 + 1, 2) = ""
            grdEmail(e.NewRange.r1 + 1, 3) = False
            grdEmail(e.NewRange.r1 + 1, 4) = False
            grdEmail(e.NewRange.r1 + 1, 5) = False
            grdEmail(e.NewRange.r1 + 1, 6) = False
            grdEmail(e.NewRange.r1 + 1, 7) = False
            grdEmail(e.NewRange.r1 + 1, 8) = False
            grdEmail(e.NewRange.r1 + 1, 9) = False
            grdEmail(e.NewRange.r1 + 1, 10) = False
            grdEmail(e.NewRange.r1 + 1, 11) = False
            grdEmail(e.NewRange.r1 + 1, 12) = 1
            grdEmail(e.NewRange.r1 + 1, 13) = False

        End If
    End Sub

    ''' <summary>
    ''' Calls TwoWay.TW_PRATE with an empty ArrayList, a fixed date range and zero or blank
    ''' remaining arguments. Nothing here reads MyArray afterwards.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim MyArray As New ArrayList
        Dim D1, D2 As Date

        D1 = "2/20/2006"
        D2 = "3/19/2006"
        Call TwoWay.TW_PRATE(MyArray, D1, D2, 0, "", 0)
    End Sub

    Private Sub grdEmail_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdEmail.ValidateEdit
    End Sub

    ''' <summary>
    ''' The dialog is modal, so Dispose runs only after it closes. A form shown with ShowDialog is
    ''' not disposed when it closes.
    ''' </summary>
    Private Sub cmdEmailSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEmailSetup.Click
        Dim frm As New frmSetProEma_SMTPEmailSetUp
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
