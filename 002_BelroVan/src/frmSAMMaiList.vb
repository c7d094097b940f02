Option Compare Text

Imports BelroVan.Business

Public Class frmSAMMaiList

    Public m_sMsg_Mailing_List As String = "Mailing List"
    Public m_sMsg_Guest_Type As String = "Guest Type"
    Public m_sMsg_Duplicate_Entries_are_not_allowed As String = "Duplicate Entries are not allowed."
    Public m_sMsg_Data_Entry_Error As String = "Data Entry Error"
    Public m_sMsg_Delete_this_mailing_list_item As String = "Delete this mailing list item?"
    Public m_sMsg_Delete_this_guest_type_item As String = "Delete this guest type item?"
    Public m_sMsg_Caution As String = "Caution!"
    Public m_sMsg_Caught_exception As String = "Caught exception: "
    Public m_sMsg_Setup As String = "Setup"

#Region "Mailing List"
    Private Sub SetupgrdMail_List()
        ' Sorted by name so the list opens in alphabetical order.
        grdMail_List.DataSource = Globals.Tables.MailingList(" ORDER BY MailingList ")

        With grdMail_List

            ' Color the header background and foreground
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor

            ' Color the indicator column
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor

            ' Color the background (empty rows)
            .BackColor = Utility.GridBkgrColor

            ' Hide the ID column
            .Splits(0).DisplayColumns(0).Visible = False

            ' Set width of fields
            .Splits(0).DisplayColumns(1).Width = 170

            ' Set data width
            .Columns(1).DataWidth = 20

            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = 2

            ' Column Caption Height
            .Splits(0).ColumnCaptionHeight = 30

            ' Translated Captions
            .Columns(1).Caption = m_sMsg_Mailing_List

        End With

    End Sub
    ''' <summary>
    ''' Counts how often sEntry appears in column iColumn across all rows of the grid
    ''' (RowCount), plus once more if the cell being edited matches. Because of Option Compare
    ''' Text the match ignores case, so "VIP" and "vip" count as the same entry.
    ''' </summary>
    Private Function GetMailingListEntryCount(ByVal sEntry As String, ByVal iColumn As Integer) As Integer
        Dim i As Integer = 0
        Dim iCount As Integer = 0

        While i < grdMail_List.RowCount

            If Trim$(Trim$(grdMail_List.Columns(iColumn).CellText(i))) = sEntry Then
                iCount += 1
            End If

            i += 1
        End While

        If Trim$(Trim$(grdMail_List.Columns(iColumn).Text)) = sEntry Then
            iCount += 1
        End If

        Return iCount
    End Function
    Private Sub grdMail_List_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdMail_List.BeforeColUpdate
        If e.ColIndex = 1 Then

            ' The edited text is always counted once by itself, so a count above 1 means another
            ' row already holds the same value.
            If GetMailingListEntryCount(Trim$(grdMail_List.Columns(1).Text), 1) > 1 Then
                MsgBox(m_sMsg_Duplicate_Entries_are_not_allowed, vbInformation, m_sMsg_Data_Entry_Error)

                ' Clear out the column
                grdMail_List.Columns(1).Text = String.Empty

                ' Required to clear out the column
                e.Cancel = True
            Else
                ' Store the trimmed value so later duplicate checks, which compare trimmed cell
                ' text, see the same string.
                grdMail_List.Columns(1).Text = Trim$(grdMail_List.Columns(1).Text)
            End If

        End If
    End Sub
    Private Sub grdMail_List_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdMail_List.BeforeDelete
        If MsgBox(m_sMsg_Delete_this_mailing_list_item, MsgBoxStyle.YesNo, m_sMsg_Caution) = MsgBoxResult.Yes Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub
    Private Sub grdMail_List_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdMail_List.BeforeUpdate
        ' An empty name is never committed as a row.
        If grdMail_List.Columns("MailingList").Text = "" Then e.Cancel = True
    End Sub
#End Region

#Region "Guest Type"

    Private Sub SetupgrdGuestType()
        grdGuestType.DataSource = Globals.Tables.GuestType("")

        With grdGuestType

            ' Color the header background and foreground
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor

            ' Color the indicator column
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor

            ' Color the background (empty rows)
            .BackColor = Utility.GridBkgrColor

            ' Hide the ID column
            .Splits(0).DisplayColumns(0).Visible = False

            ' Set width of fields
            .Splits(0).DisplayColumns(1).Width = 170

            ' Set data width
            .Columns(1).DataWidth = 20

            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = 2

            ' Column Caption Height
            .Splits(0).ColumnCaptionHeight = 30

            ' Translated Captions
            .Columns(1).Caption = m_sMsg_Guest_Type

        End With

    End Sub
    ''' <summary>
    ''' Same rule as GetMailingListEntryCount: all rows plus the cell being edited, compared
    ''' without regard to case.
    ''' </summary>
    Private Function GetGuestTypeEntryCount(ByVal sEntry As String, ByVal iColumn As Integer) As Integer
        Dim i As Integer = 0
        Dim iCount As Integer = 0

        While i < grdGuestType.RowCount

            If Trim$(Trim$(grdGuestType.Columns(iColumn).CellText(i))) = sEntry Then
                iCount += 1
            End If

            i += 1
        End While

        If Trim$(Trim$(grdGuestType.Columns(iColumn).Text)) = sEntry Then
            iCount += 1
        End If

        Return iCount
    End Function
    Private Sub grdGuestType_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdGuestType.BeforeColUpdate

        ' Rows 0 to 4 hold the five built-in guest types, so any column edit on them is cancelled;
        ' only rows from index 5 on can be changed.
        If grdGuestType.Row > 4 Then

            If e.ColIndex = 1 Then

                ' A count above 1 means another row already holds this guest type.
                If GetGuestTypeEntryCount(Trim$(grdGuestType.Columns(1).Text), 1) > 1 Then
                    MsgBox(m_sMsg_Duplicate_Entries_are_not_allowed, vbInformation, m_sMsg_Data_Entry_Error)

                    ' Clear out the column
                    grdGuestType.Columns(1).Text = String.Empty

                    ' Required to clear out the column
                    e.Cancel = True
                Else
                    ' Store the trimmed value so later duplicate checks compare like with like.
                    grdGuestType.Columns(1).Text = Trim$(grdGuestType.Columns(1).Text)
                End If
            End If

        Else

            e.Cancel = True

        End If

    End Sub

    Private Sub grdGuestType_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdGuestType.BeforeDelete
        ' The first five built-in guest types cannot be deleted, and no confirmation is shown for
        ' them.
        If grdGuestType.Row > 4 Then
            If MsgBox(m_sMsg_Delete_this_guest_type_item, MsgBoxStyle.YesNo, m_sMsg_Caution) = MsgBoxResult.Yes Then
                e.Cancel = False
            Else
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub grdGuestType_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdGuestType.BeforeUpdate
        ' Commits are refused for the built-in rows, and for empty names on all other rows.
        If grdGuestType.Row > 4 Then
            If grdGuestType.Columns("GuestType").Text = "" Then
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If
    End Sub

#End Region

#Region "Form Load"

    ''' <summary>
    ''' Writes the grids' changes back to the tables. It runs from both the close button and
    ''' OnClosed.
    ''' </summary>
    Private Sub UpdateData()
        Me.Invalidate()

        ' Push any edit still open in a cell into the data source before its changes are read.
        grdMail_List.UpdateData()
        grdGuestType.UpdateData()

        If CType(grdMail_List.DataSource, DataTable).GetChanges() IsNot Nothing OrElse CType(grdGuestType.DataSource, DataTable).GetChanges() IsNot Nothing Then

            ' Update
            Try
                Globals.Tables.Update(grdMail_List.DataSource)
                Globals.Tables.Update(grdGuestType.DataSource)
            Catch ex As Exception
                ' A failed save is only reported, so the form still closes.
                MsgBox(m_sMsg_Caught_exception & ex.Message)
            End Try

        End If

    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbClose.Click
        UpdateData()
        Me.Close()
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        UpdateData()
        MyBase.OnClosed(e)
    End Sub

    Private Sub frmSAMMaiList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Translate the forms text
        Globals.Translate.TranslateForm(Me)

        ' Set after TranslateForm so this string is the caption that ends up shown.
        Me.Text = m_sMsg_Setup

        ' Setup the grid(s)
        SetupgrdMail_List()
        SetupgrdGuestType()

    End Sub

#End Region

End Class
