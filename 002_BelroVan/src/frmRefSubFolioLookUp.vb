' Lets the user pick one of a list of previous invoices and returns its sub-folio ID through
' RefSubFolioID, with DialogResult OK. The caller must assign PreviousInvoices before showing the
' form, because Load binds the grid to that list. The isLoading flag stops row-change tracking
' while the grid is being bound, so selectedID reflects only the user's own navigation. If the
' user never moved, OK falls back to the current row. The mouse handlers swap between translated
' highlighted and plain images for the two buttons.
Imports BelroVan.Shared.Contracts
Imports BelroVan.Business

Public Class frmRefSubFolioLookUp

    ''' <summary>
    ''' Read by the caller after an OK result; it is assigned only when a positive ID was found.
    ''' </summary>
    Public RefSubFolioID As Integer
    Private _previousInvoices As List(Of PreviousInvoice)
    Private isLoading As Boolean = False
    ''' <summary>
    ''' Zero means no row change has been recorded since loading.
    ''' </summary>
    Private selectedID As Integer

    WriteOnly Property PreviousInvoices As List(Of PreviousInvoice)
        Set(ByVal value As List(Of PreviousInvoice))
            _previousInvoices = value
        End Set
    End Property

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        'cancel out of transaction 
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Try
            ' selectedID is filled by a row change made after loading, or else from the current row.
            If selectedID <= 0 AndAlso grdPreviousInvoices.RowCount > 0 Then
                ' Example: the user opens the form and presses OK at once, so selectedID is still
                ' 0 and the ID is read from whatever row is current.
                selectedID = CInt(grdPreviousInvoices.Columns("SubFolioID").Value)
            End If
            ' An empty grid or a non-positive ID leaves the form open with DialogResult None, so
            ' the user can pick again or cancel.
            If selectedID > 0 Then
                Me.RefSubFolioID = selectedID
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.DialogResult = Windows.Forms.DialogResult.None
            End If
        Catch ex As Exception
            ' A failed conversion of the cell value is reported, and the form stays open.
            MsgBox(ex.Message)
            Me.DialogResult = Windows.Forms.DialogResult.None
        End Try


    End Sub

    Private Sub cmdOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
        Me.cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox")
    End Sub

    Private Sub cmdOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
        Me.cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOKBox_G")
    End Sub

    Private Sub cmdCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        Me.cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

    Private Sub frmRefSubFolioLookUp_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Binding in SetupGrid can raise RowColChange, and the flag keeps that from counting as a
        ' user selection.
        isLoading = True
        SetupGrid()
        isLoading = False
    End Sub

    Private Sub SetupGrid()
        ' Columns are then addressed by position 0 to 3 and mapped by DataField to the
        ' PreviousInvoice property names.
        Me.grdPreviousInvoices.DataSource = _previousInvoices

        With Me.grdPreviousInvoices

            .AllowAddNew = False
            .AllowUpdate = True
            .AllowSort = True
            .RecordSelectors = False
            .AllowRowSelect = True
            .WrapCellPointer = False
            .TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
            .MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            .Columns(0).Caption = "SubFolioID"
            .Columns(0).DataField = "SubFolioID"

            .Columns(1).Caption = "Invoice Number"
            .Columns(1).DataField = "InvoiceNumber"

            .Columns(2).Caption = "Invoice Date"
            .Columns(2).DataField = "InvoiceDate"

            .Columns(3).Caption = "Total Charges"
            .Columns(3).DataField = "InvoiceCharges"

            ' The ID column stays in the grid but is hidden, so other handlers can still read its
            ' value by name.
            .Splits(0).DisplayColumns(0).Width = 0
            .Splits(0).DisplayColumns(0).Visible = False

            .Splits(0).DisplayColumns(1).Width = 150
            .Splits(0).DisplayColumns(2).Width = 150
            .Splits(0).DisplayColumns(3).Width = 150

            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Splits(0).DisplayColumns(0).AllowSizing = False
            .Splits(0).DisplayColumns(1).AllowSizing = False
            .Splits(0).DisplayColumns(2).AllowSizing = False
            .Splits(0).DisplayColumns(3).AllowSizing = False
            .Splits(0).ColumnCaptionHeight = 20

        End With

    End Sub

    Private Sub grdPreviousInvoices_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdPreviousInvoices.RowColChange
        If Not isLoading Then
            ' A column change within the same row rewrites the same ID, so only moving to another
            ' row changes the selection.
            selectedID = CInt(grdPreviousInvoices.Columns("SubFolioID").Value)
        End If
    End Sub

End Class
