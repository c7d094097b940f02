' Shows a grid of owners that can be filtered by owner category and sorted by ID or owner name,
' with picture boxes that act as refresh and print buttons. On load the form is translated, the
' category combo is filled with an ALL entry on top, the full owner listing is fetched into mdtTA
' and bound to the grid. Refresh turns the combo choices into a WHERE/ORDER BY string, refetches
' mdtTA and rebinds. Print hands the current mdtTA to OwnerAcctList, so it prints whatever the
' last fetch returned.
Option Compare Text

Public Class frmAccOwn_OwnLis

    Dim arrCategory As ArrayList
    Dim m_bOwnerSelected As Boolean
    ''' <summary>
    ''' Holds the last owner listing fetched; both the grid and the print routine read it, so each
    ''' refresh replaces what gets printed.
    ''' </summary>
    Dim mdtTA As DataTable = New DataTable

    ''' <summary>
    ''' These public strings supply the grid column captions and the ALL label for the category
    ''' combo.
    ''' </summary>
    Public m_sMsg_Room_Num As String = "Room #"
    '//Messages for grid  
    Public m_sMsg_Owner_Name As String = "Owner Name"
    Public m_sMsg_Category As String = "Category"
    Public m_sMsg_Address As String = "Address"
    Public m_sMsg_City As String = "City"
    Public m_sMsg_State As String = "State"
    Public m_sMsg_Zip As String = "Zip"
    Public m_sMsg_Phone As String = "Phone #"
    Public m_sMsg_Fax As String = "Fax"
    Public m_sMsg_Email As String = "Email"
    Public m_sMsg_Country As String = "Country"
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_0x7a1b09f0_ACCOUNTING As String = "ACCOUNTING"
    Public m_sMsg_0x05499f23_Room_ As String = "Room #"

    Private Sub LoadCombo()
        '//Add categories to combo box.
        arrCategory = BelroVan.Business.Utility.BuildComboArray("OwnerCategoryCode", "Description", "OwnerCatCodeID", "", "", "", "", True)

        With cboCategory
            ' ALL is given ID 0 so that BuildFilter, which filters only on values above 0, treats
            ' it as no filter.
            arrCategory.Insert(0, New BelroVan.Business.ComboArray(m_sMsg_ALL, 0))  '//Add "ALL" option to top.
            .DataSource = arrCategory
            .ValueMember = "ID"
            .DisplayMember = "Description"
            AddHandler .KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
            .SelectedIndex = 0  '//Default to ALL.
        End With
    End Sub

    Private Sub SubOwn_btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    Private Sub PictureBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseEnter
        ' Hovering swaps in the "_B" refresh image and leaving restores the "_G" one.
        PictureBox1.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        PictureBox1.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub PictureBox2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.MouseEnter
        PictureBox2.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub PictureBox2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.MouseLeave
        PictureBox2.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        Dim objPrint As OwnerAcctList

        objPrint = New OwnerAcctList
        Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets the wait cursor paint before the print call blocks the UI thread.
        Application.DoEvents()
        objPrint.PrintAccounts(mdtTA)
        Cursor.Current = Cursors.Arrow
        Application.DoEvents()
    End Sub

    Private Sub frmAccOwn_OwnLis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BelroVan.Business.Globals.Translate.TranslateForm(Me)

        m_bOwnerSelected = False
        LoadCombo()
        cboSortBy.SelectedIndex = 0
        ' Fetches with no argument, so the first load lists every owner.
        mdtTA = BelroVan.Business.Owner.GetOwnerListing
        LoadGridData()
    End Sub
    Private Sub LoadGridData()

        '//This mdtTA is the Datatable.
        mdtTA.DefaultView.AllowNew = False
        With grdOwner
            ' Clearing the data source first makes the grid rebuild its columns from the newly
            ' fetched view.
            .DataSource = Nothing
            .DataSource = mdtTA.DefaultView
            .Styles.Fixed.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor
            .ForeColor = BelroVan.Business.Utility.GridTextColor
            ' Column settings go by position, so they depend on the column order returned by
            ' GetOwnerListing; columns 1 and 11 stay hidden.
            .Cols(1).Visible = False
            .Cols(0).Width = 65
            .Cols(0).Caption = m_sMsg_0x05499f23_Room_
            .Cols(2).Width = 150
            .Cols(3).Width = 65
            .Cols(4).Width = 145
            .Cols(5).Width = 80
            .Cols(6).Width = 50
            .Cols(7).Width = 50
            .Cols(8).Width = 100
            .Cols(9).Width = 100
            .Cols(10).Width = 120
            .Cols(11).Width = 90
            .Cols(11).Visible = False

            .Cols(0).Caption = m_sMsg_Room_Num
            .Cols(2).Caption = m_sMsg_Owner_Name
            .Cols(3).Caption = m_sMsg_Category
            .Cols(4).Caption = m_sMsg_Address
            .Cols(5).Caption = m_sMsg_City
            .Cols(6).Caption = m_sMsg_State
            .Cols(7).Caption = m_sMsg_Zip
            .Cols(8).Caption = m_sMsg_Phone
            .Cols(9).Caption = m_sMsg_Fax
            .Cols(10).Caption = m_sMsg_Email
            .Cols(11).Caption = m_sMsg_Country
            ' Row 0 is the fixed caption row; wrapping and a 40 pixel height let longer captions
            ' fit on two lines.
            grdOwner.Rows(0).StyleDisplay.WordWrap = True
            grdOwner.Rows(0).Height = 40

        End With
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        '//Add Filter checks if no filter then list all, else just add on to where clause.

        Dim sFilter As String

        sFilter = BuildFilter()

        ' The filter string is passed straight to GetOwnerListing, which returns a new table that
        ' replaces mdtTA before rebinding.
        mdtTA = BelroVan.Business.Owner.GetOwnerListing(sFilter)
        LoadGridData()
    End Sub
    Private Function BuildFilter() As String
        Dim sFilter As String = ""

        '//Check for filters selected.
        If cboCategory.SelectedValue > 0 Then sFilter = "CatID = " & cboCategory.SelectedValue & " AND "

        ' Cuts off the last four characters "AND "; e.g. "CatID = 3 AND " becomes "WHERE CatID = 3
        ' ", and with sort index 1 the result is "WHERE CatID = 3  ORDER BY OwnerName".
        If Len(sFilter) > 0 Then sFilter = "WHERE " & Mid(sFilter, 1, Len(sFilter) - 4)

        ' With ALL selected no WHERE is added, so the string is only the ORDER BY part, such as "
        ' ORDER BY [ID] ".
        Select Case cboSortBy.SelectedIndex
            Case 0  '//Add sort by NUMERICAL
                sFilter = sFilter & " ORDER BY [ID] "
            Case 1
                sFilter = sFilter & " ORDER BY OwnerName"
        End Select

        BuildFilter = sFilter
    End Function

End Class
