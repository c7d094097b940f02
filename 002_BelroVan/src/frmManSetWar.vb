' Edits warranty item records in a grid bound to a DataTable from the business layer, with Option
' Compare Text making every string "=" and "<>" check in the class case-insensitive. Load
' translates the form, fetches the table and binds it, hiding and sizing columns by fixed index.
' Grid events check each edited cell, require every shown field before a row is committed, and
' confirm deletes. Deletes reach the server at once, but added and edited rows stay in the table
' until the form closes and its changes are sent back.
Option Compare Text
Imports System.ComponentModel
Imports BelroVan.Business
Public Class frmManSetWar

    ''' <summary>
    ''' Captions and messages used by grid setup, validation and delete prompts; they are read only
    ''' after TranslateForm runs in Load, so whatever they hold then is what the user sees.
    ''' </summary>
    Public m_sMsg_ITEM As String = "ITEM"
    Public m_sMsg_COMPANY As String = "COMPANY"
    Public m_sMsg_CONTACTNAME As String = "CONTACT NAME"
    Public m_sMsg_TELEPHONE As String = "TELEPHONE"
    Public m_sMsg_CUSTOMERNum As String = "CUSTOMER #"
    Public m_sMsg_INVOICENum As String = "INVOICE #"
    Public m_sMsg_PURCHASEDATE As String = "PURCHASE DATE"
    Public m_sMsg_WARRANTYEXPIRES As String = "WARRANTY EXPIRES"
    Public m_sMsg_Invoice_numbers_must_be_unique As String = "Invoice numbers must be unique."
    Public m_sMsg_Data_entry_error As String = "Data entry error"
    Public m_sMsg_Only_numbers_allowed As String = "Only numbers allowed"
    Public m_sMsg_Only_dates_allowed As String = "Only dates allowed"
    Public m_sMsg_All_fields_are_required As String = "All fields are required."
    Public m_sMsg_Delete_Row As String = "Delete Row?"
    Public m_sMsg_Caution As String = "Caution!"
    Public m_sMsg_Can_not_delete_Row_Maintenance_item_in_use As String = "Can not delete Row. Maintenance item in use."
    Public m_sMsg_Delete_error As String = "Delete error"

    ''' <summary>
    ''' Shared by every handler here: replaced in Load, bound to the grid, and its change tracking
    ''' decides what is saved on close.
    ''' </summary>
    Dim mdtManSetWar As New DataTable

    Private Sub frmSetAccRep_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Runs before the grid setup, which copies the caption fields into the column headers.
        Globals.Translate.TranslateForm(Me)

        ''Load the table that contains all fields.
        mdtManSetWar = Business.Maintenance.GetMaintWarrantyItem()

        ''Connect the maintenance table to the smaller data grid.
        SetupgrdWarrantyItems()
    End Sub

    ''' <summary>
    ''' Works purely by column index, so the table from GetMaintWarrantyItem needs at least 12
    ''' columns in this order. Shown columns are 1, 2, 3, 6 and 8 to 11; column 0 holds the id used
    ''' when deleting.
    ''' </summary>
    Private Sub SetupgrdWarrantyItems()

        With grdWarrantyItems
            .DataSource = mdtManSetWar
            .DataMember = mdtManSetWar.TableName
            ''Populate header criteria
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            ''Modify data grid display
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 110
            .Splits(0).DisplayColumns(2).Width = 137
            .Splits(0).DisplayColumns(3).Width = 115
            .Splits(0).DisplayColumns(4).Visible = False
            .Splits(0).DisplayColumns(5).Visible = False
            .Splits(0).DisplayColumns(6).Width = 110
            .Splits(0).DisplayColumns(7).Visible = False
            .Splits(0).DisplayColumns(8).Width = 100
            .Splits(0).DisplayColumns(9).Width = 100
            .Splits(0).DisplayColumns(10).Width = 92
            .Splits(0).DisplayColumns(11).Width = 92
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(9).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(10).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(11).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Columns(1).Caption = m_sMsg_ITEM
            .Columns(2).Caption = m_sMsg_COMPANY
            .Columns(3).Caption = m_sMsg_CONTACTNAME
            .Columns(6).Caption = m_sMsg_TELEPHONE
            .Columns(8).Caption = m_sMsg_CUSTOMERNum
            .Columns(9).Caption = m_sMsg_INVOICENum
            .Columns(10).Caption = m_sMsg_PURCHASEDATE
            .Columns(11).Caption = m_sMsg_WARRANTYEXPIRES
            .Splits(0).ColumnCaptionHeight = 30
            ' Builds the telephone input mask from the configured digit counts, e.g. parts 3, 3
            ' and 4 give "(###) ###-####".
            .Columns(6).EditMask = getMaskString(Globals.VM_App.iTelephonePart1, Globals.VM_App.iTelephonePart2, Globals.VM_App.iTelephonePart3)
            .Columns(6).NumberFormat = "Edit Mask"
            .Columns(10).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat
            .Columns(11).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat
        End With

    End Sub

    ''' <summary>
    ''' Setting e.Cancel rejects the cell value; indexes match the columns set up in
    ''' SetupgrdWarrantyItems.
    ''' </summary>
    Private Sub grdWarrantyItems_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdWarrantyItems.BeforeColUpdate
        ''Do data validations.
        Select Case e.ColIndex
            Case 9
                ''Disallow entering duplicate invoice numbers
                For li_Idx As Integer = 0 To mdtManSetWar.DefaultView.Count - 1
                    ' Skips the row being edited so its own old value is not counted as a
                    ' duplicate; this assumes grid row numbers match DefaultView positions.
                    If li_Idx <> grdWarrantyItems.Row Then
                        ' Under Option Compare Text, "inv7" and "INV7" count as the same invoice
                        ' number.
                        If mdtManSetWar.DefaultView(li_Idx)(9) = grdWarrantyItems.Columns(9).Text Then
                            MsgBox(m_sMsg_Invoice_numbers_must_be_unique, , m_sMsg_Data_entry_error)
                            e.Cancel = True
                        End If
                    End If
                Next
            Case 6
                ''Disallow non number chars for Telephone
                On Error GoTo er1
                Dim test As Int64 = Convert.ToInt64(grdWarrantyItems.Columns(e.ColIndex).Value)
            Case 10
                ''Disallow invalid purchase dates
                On Error GoTo er2
                ' Any value that Convert.ToDateTime cannot turn into a date jumps to er2.
                Dim dtTest As DateTime = Convert.ToDateTime(grdWarrantyItems.Columns(e.ColIndex).Value)
            Case 11
                ''Disallow invalid warranty expire dates
                On Error GoTo er2
                Dim dtTest As DateTime = Convert.ToDateTime(grdWarrantyItems.Columns(e.ColIndex).Value)
        End Select

        Exit Sub

er1:                    ''Not a number
        e.Cancel = True
        MsgBox(m_sMsg_Only_numbers_allowed)
        ' Resumes after the failed conversion, which leaves the Select and reaches Exit Sub, so
        ' only one message is shown.
        Resume Next
er2:
        e.Cancel = True
        MsgBox(m_sMsg_Only_dates_allowed)
        Resume Next

    End Sub

    Private Sub grdWarrantyItems_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdWarrantyItems.BeforeUpdate
        ' A row with all eight shown fields blank is removed instead of rejected, so an empty new
        ' row can be abandoned without an error.
        If grdWarrantyItems.Columns(1).Text = "" And grdWarrantyItems.Columns(2).Text = "" And _
          grdWarrantyItems.Columns(3).Text = "" And grdWarrantyItems.Columns(6).Text = "" And _
          grdWarrantyItems.Columns(8).Text = "" And grdWarrantyItems.Columns(9).Text = "" And _
          grdWarrantyItems.Columns(10).Text = "" And grdWarrantyItems.Columns(11).Text = "" Then
            ''Make sure all fields are enetered before allowing update.
            ''This alows the escape key to work.
            grdWarrantyItems.Delete()
        Else
            ' A row with some fields filled but any shown field blank is kept in edit until it is
            ' completed.
            If grdWarrantyItems.Columns(1).Text = "" Or grdWarrantyItems.Columns(2).Text = "" Or _
                grdWarrantyItems.Columns(3).Text = "" Or grdWarrantyItems.Columns(6).Text = "" Or _
                grdWarrantyItems.Columns(8).Text = "" Or grdWarrantyItems.Columns(9).Text = "" Or _
                grdWarrantyItems.Columns(10).Text = "" Or grdWarrantyItems.Columns(11).Text = "" Then
                MsgBox(m_sMsg_All_fields_are_required, , m_sMsg_Data_entry_error)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks before deleting; answering No, or a refusal from the server, cancels and keeps the row.
    ''' </summary>
    Private Sub grdWarrantyItems_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdWarrantyItems.BeforeDelete
        Dim discard As Int16

        discard = MsgBox(m_sMsg_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_Caution)
        If discard = MsgBoxResult.Yes Then

            ''Delete record from server
            If grdWarrantyItems.Columns(0).Text <> "" Then
                ' Column 0 is blank for rows never saved, so those are just dropped from the
                ' table. A True result from DeleteWarrantyItem means the item is in use and the
                ' row must stay.
                If Business.Maintenance.DeleteWarrantyItem(CInt(grdWarrantyItems.Columns(0).Text)) Then
                    MsgBox(m_sMsg_Can_not_delete_Row_Maintenance_item_in_use, , m_sMsg_Delete_error)
                    e.Cancel = True
                End If
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub frmManSetWar_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' Commits any cell still being edited into the table first, or its change would be missed
        ' by GetChanges.
        grdWarrantyItems.UpdateData()
        ' GetChanges returns Nothing when nothing was added, edited or deleted, so no call is made
        ' in that case.
        If mdtManSetWar.GetChanges() IsNot Nothing Then
            Business.Maintenance.UpdateMaintWarrantyItem(mdtManSetWar.GetChanges())
            ' Marks the table clean after the save so the same changes are not sent a second time.
            mdtManSetWar.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' Adds one "#" per digit for each part; a part of 0 adds none, e.g. 0, 3, 4 give "()
    ''' ###-####".
    ''' </summary>
    Private Function getMaskString(ByVal iTelephonePart1 As Object, ByVal iTelephonePart2 As Object, ByVal iTelephonePart3 As Object) As String
        Dim sMask As String = "("

        For idx As Integer = 1 To CType(iTelephonePart1, Integer)
            sMask += "#"
        Next
        sMask += ") "
        For idx As Integer = 1 To CType(iTelephonePart2, Integer)
            sMask += "#"
        Next
        sMask += "-"
        For idx As Integer = 1 To CType(iTelephonePart3, Integer)
            sMask += "#"
        Next

        getMaskString = sMask
    End Function
End Class
