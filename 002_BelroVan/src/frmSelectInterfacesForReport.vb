' Lets the user pick up to four rows from a caller-supplied DataTable and hands back their
' CentralResTypeID values through ArrayCR. The caller must set DT before the form loads. Load
' translates the form and calls SetupGrid, which lists each DT row with a Boolean select column
' and preselects the first four. OK counts the checked rows; if there are more than four it shows
' a message and keeps the form open, otherwise it fills ArrayCR in grid order and closes. Cancel
' closes without touching ArrayCR.
Option Compare Text

Imports System.Collections.Specialized
Imports BelroVan.Business

Public Class frmSelectInterfacesForReport

#Region "Declarations"


    Private m_bLoading As Boolean 'this is used as a loading flag...
    ''' <summary>
    ''' Has four slots, indexes 0 to 3, which are all zero until OK is accepted; after that, unused
    ''' slots hold -1. A caller reading it after Cancel still sees whatever it held before.
    ''' </summary>
    Public ArrayCR() As Integer = New Integer(3) {} 'Save the crystal report ids in this array. In this array, we only allow 4 items at maximum

    ''' <summary>
    ''' Must be assigned, with CentralResTypeID and Description columns, before the form is shown,
    ''' because SetupGrid reads it during Load.
    ''' </summary>
    Public DT As DataTable

    Public m_sMsg_0x294e2014_You_can_only_select_up_to_4_max As String = "You can only select up to 4 maximum. Please reselect." 'Messages
    Public m_sMsg_0x05718164_SELECT As String = "SELECT"
    Public m_sMsg_0x44e76dbb_Description As String = "Description"
#End Region

#Region "Form Events"
    Private Sub frmSelectInterfacesForReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' If building the grid fails, for example because DT is Nothing or a column is missing,
        ' the error is only shown as a message and the form still opens.
        Try
            m_bLoading = True
            Call SetupGrid()
            m_bLoading = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub SetupGrid()
        Dim dlComboList As New ListDictionary
        Dim dlColList As New ListDictionary

        Dim c As Integer

        Call grdInterfaces.Clear()
        grdInterfaces.Rows.Count = 1

        c = 0

        ' Column 0 holds the hidden ID, column 1 the check box, column 2 stays hidden and empty,
        ' and column 3 the description; pbOK_Click reads columns 0 and 1.
        grdInterfaces.Cols.Count = 4
        grdInterfaces.Rows.Count = DT.Rows.Count + 1

        grdInterfaces.Cols(0).AllowEditing = False
        grdInterfaces.Cols(0).Visible = False
        grdInterfaces.Cols(1).AllowEditing = True
        grdInterfaces.Cols(1).Visible = True
        grdInterfaces.Cols(2).AllowEditing = False
        grdInterfaces.Cols(2).Visible = False
        grdInterfaces.Cols(3).AllowEditing = False

        grdInterfaces.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdInterfaces.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdInterfaces.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdInterfaces.Cols(1).Width = 60
        grdInterfaces.Cols(3).Width = 200

        grdInterfaces.Item(0, 1) = m_sMsg_0x05718164_SELECT
        grdInterfaces.Item(0, 3) = m_sMsg_0x44e76dbb_Description

        'REPAINT THE GRID WITH CURRENT VALUES
        Call PaintGrid(grdInterfaces, 0, 1, 0, grdInterfaces.Cols.Count - 1, -1, -1, -1, -1)
        grdInterfaces.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdInterfaces.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both

        c = 0
        grdInterfaces.Cols(1).DataType = GetType(Boolean)
        grdInterfaces.Cols(3).DataType = GetType(String)

        ' Rows.Add appends after the rows already sized above, so the grid briefly has extra blank
        ' rows; the Rows.Count assignment after the loop trims it back to one header row plus one
        ' row per DT row.
        While c < DT.Rows.Count
            grdInterfaces.Rows.Add()
            grdInterfaces.Item(c + 1, 0) = CInt(DT.Rows(c)("CentralResTypeID"))
            ' The first four data rows start checked, matching the limit; with six DT rows, rows 1
            ' to 4 are checked and rows 5 and 6 are not.
            If c < 4 Then
                grdInterfaces.Item(c + 1, 1) = True
            Else
                grdInterfaces.Item(c + 1, 1) = False
            End If
            grdInterfaces.Item(c + 1, 3) = CStr(DT.Rows(c)("Description"))
            c = c + 1
        End While
        grdInterfaces.Rows.Count = c + 1
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hovering swaps the Cancel image between the _B variant (pointer over) and the _G variant
    ''' (pointer away); the OK button does the same.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim RowCount, EachRow As Integer
        Dim intCentralResTypeID As Integer 'The interface ID
        Dim SelectedInterfaces As Integer = Nothing

        Cursor.Current = Cursors.WaitCursor

        RowCount = grdInterfaces.Rows.Count - 1

        ' Row 0 is the header, so counting starts at 1 and follows the current grid order, which
        ' may have been changed by sorting.
        For EachRow = 1 To RowCount
            If grdInterfaces.Item(EachRow, 1) = True Then
                SelectedInterfaces = SelectedInterfaces + 1
            End If
        Next EachRow

        If (SelectedInterfaces > 4) Then
            MsgBox(m_sMsg_0x294e2014_You_can_only_select_up_to_4_max)
        Else
            ' Slots are reset to -1 so that unfilled ones can be recognised; with two checked
            ' rows, ArrayCR becomes {firstID, secondID, -1, -1}.
            SelectedInterfaces = 0
            ArrayCR(0) = -1
            ArrayCR(1) = -1
            ArrayCR(2) = -1
            ArrayCR(3) = -1

            For EachRow = 1 To grdInterfaces.Rows.Count - 1
                If grdInterfaces.Item(EachRow, 1) = True Then
                    intCentralResTypeID = CInt(grdInterfaces.Item(EachRow, 0))
                    ArrayCR(SelectedInterfaces) = intCentralResTypeID
                    SelectedInterfaces = SelectedInterfaces + 1
                    ' Pushing the loop variable past the end stops the scan once all four slots
                    ' are filled.
                    If SelectedInterfaces > 3 Then
                        EachRow = grdInterfaces.Rows.Count + 1
                    End If
                End If
            Next EachRow

            Me.Close()
        End If

        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub
#End Region

End Class
