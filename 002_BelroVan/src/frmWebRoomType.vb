' Edits the web room types held in a DataTable bound to grdRoomTypes, and links qualifier types to
' the selected room type through the checkboxes of LstQualifiers. Load must run SetupTables,
' SetupComboBox, sbFillScreen and SetupTwoWaygrids in that order: the room type list feeds the
' grid drop-down, and the grid needs its table before its columns can be set up. Choosing a grid
' row sets mRoomTypeID and rebuilds mLstQualifiersView, the per-type filter over the link table.
' CheckQualifiers and LstQualifiers_ItemCheck work through that view, and
' RefreshAmenitiesBasedOnItemsChecked copies the linked descriptions into hidden grid columns. OK
' saves the room type table first and the qualifier links second. Option Compare Text makes string
' comparisons in this file case-insensitive, including the duplicate check and the key filter.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Data

Public Class frmWebRoomType
    Inherits System.Windows.Forms.Form

    ''<Summary>
    '## String Variables for all Messages
    ''</Summary>
    Public m_sMsg_Please_select_the_Room_Ty As String = "Please select the Room Type before adding Images to it."
    Public m_sMsg_Caught_exception As String = "Caught exception"
    Public m_sMsg_To_add_Amenities_please As String = "To add Amenities, please enter the Room Type, CutOff, Adults, Children and Description details."
    Public m_sMsg_Please_select_Room_Type_b As String = "Please select Room Type before entering details!"
    Public m_sMsg_Duplicate_Entry_Room_Typ As String = "Duplicate Entry, Room Type"
    Public m_sMsg_is_already_selected As String = "is already selected!"
    Public m_sMsg_Please_enter_Cut_Off_for As String = "Please enter Cut Off for this Room Type!"
    Public m_sMsg_Please_enter_number_of_Ad As String = "Please enter number of Adults for this Room Type!"
    Public m_sMsg_Please_enter_the_number_o As String = "Please enter the number of Children for this Room Type!"
    Public m_sMsg_Delete_Room_Type As String = "Delete Room Type"
    Public m_sMsg_Confirm_Delete As String = "Confirm Delete"
    Public m_sMsg_Selected_Room_Type As String = "Selected Room Type"
    Public m_sMsg_Please_select_the_Room_Ty_desc As String = "Please select the Room Type to add Description."
    Public m_sMsg_Please_enter_the_Room_Typ As String = "Please enter the Room Type before adding Description to it."
    ''' <summary>
    ''' Captions from here down are written into grid row 0 as column headers and reused as labels
    ''' in the room type tooltip.
    ''' </summary>
    Public m_sMsg_ROOM_TYPE As String = "ROOM TYPE"
    Public m_sMsg_CUT_OFF As String = "CUT OFF"
    Public m_sMsg_ADULTS As String = "ADULTS"
    Public m_sMsg_CHILDREN As String = "CHILDREN"
    Public m_sMsg_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_AMENITIES_FROM_MASTER_TAB As String = "AMENITIES FROM MASTER TABLE"
    Public m_sMsg_IMAGES As String = "IMAGES"
    Public m_sMsg_MAX_ADULTS As String = "MAX ADULTS"
    Public m_sMsg_AMENITIES As String = "AMENITIES"
    Public m_sMsg_ROOMTYPE_DESC As String = "ROOMTYPE DESC"
    ''' <summary>
    ''' Caption of the visible LstQualifiers column; m_sMsg_id titles the zero-width column that
    ''' holds each qualifier's ID.
    ''' </summary>
    Public m_sMsg_QUALIFIERS As String = "QUALIFIERS"
    Public m_sMsg_id As String = "id"
    ''' <summary>
    ''' Every room type/qualifier link row, loaded with an empty filter, so links for all room types
    ''' stay in memory. Adds and deletes build up here until SaveData writes them out.
    ''' </summary>
    Dim dtRoomTypeQualifiers As DataTable
    ''' <summary>
    ''' Qualifier master rows sorted by Description. They supply the LstQualifiers items and the
    ''' descriptions joined into the amenity columns.
    ''' </summary>
    Dim mdtRoomQualifierType As System.Data.DataTable
    ''' <summary>
    ''' True while Load runs, so grdRoomTypes_RowColChange ignores the selection changes made while
    ''' the grid is being built.
    ''' </summary>
    Private m_bLoading As Boolean = False

    ''' <summary>
    ''' Rows of dtRoomTypeQualifiers whose RoomTypeID equals mRoomTypeID. The view is rebuilt
    ''' whenever the selected room type changes, and the checkbox handlers read and write links
    ''' through it.
    ''' </summary>
    Dim mLstQualifiersView As DataView
    ''' <summary>
    ''' Master qualifier rows limited to the IDs linked to the current room type, sorted by
    ''' description, used only to build the amenity text.
    ''' </summary>
    Private mdVWRoomQualifierTypeView As DataView
    ''' <summary>
    ''' Starts True so that no ItemCheck can write link rows before CheckQualifiers has first set
    ''' the checkboxes. CheckQualifiers raises it again each time it changes the checks itself.
    ''' </summary>
    Private mSuspendRoomQualifierEdit As Boolean = True
    Dim mblnUserEditedRoomTypeQualifier As Boolean = False
    ''' <summary>
    ''' ID from column 0 of the selected row. 0 means no usable room type, which disables the
    ''' description box and the qualifier list and blocks link edits.
    ''' </summary>
    Dim mRoomTypeID As Integer
    Dim mRoomTypeAmenities As String
    ''' <summary>
    ''' Amenity descriptions of the current room type joined with ';'.
    ''' RefreshAmenitiesBasedOnItemsChecked rebuilds it from scratch each time.
    ''' </summary>
    Public Property RoomTypeAmenities() As String
        Get
            Return mRoomTypeAmenities
        End Get
        Set(ByVal Value As String)
            mRoomTypeAmenities = Value
        End Set
    End Property


    ''' <summary>
    ''' Bound to grdRoomTypes, with its columns used by position 0 to 9. A blank entry row sits at
    ''' its end while the form is open.
    ''' </summary>
    Dim mdtWebRoomType As DataTable
    Dim mdtWebPromoCode As DataTable
    Dim mdtWebCloseDay As DataTable


    ''Binding Array for the Grid Drop-down List
    Dim marrDiscount As ArrayList
    ''' <summary>
    ''' Filled by SetupComboBox with ID/description pairs; it is the only source for the column 0
    ''' data map.
    ''' </summary>
    Dim marrRoomType As ArrayList
    Dim marrAmenityRoom As ArrayList
    Dim marrCloseRooms As ArrayList
    Dim marrMktSgmt As ArrayList
    Dim marrRefCode As ArrayList
    Dim marrRsnCode As ArrayList

    Dim marrForeColors As ArrayList
    Dim marrBackColors As ArrayList


    ''<Summary>
    '##Grid Current Cell Variables
    ''</Summary>

    Dim mintPromoCodeRow As Integer
    ''' <summary>
    ''' Row of the grid's current cell, updated after every row or column change.
    ''' </summary>
    Dim mintRoomTypeRow As Integer
    Dim mintCloseDayRow As Integer

    ''' <summary>
    ''' Tooltip for the grid cell under the mouse. mintMouseRow and mintMouseCol record the last
    ''' hovered cell, so the tip is rebuilt only when the mouse enters a different cell.
    ''' </summary>
    Private mttTooltip As ToolTip
    Private mintMouseRow As Integer
    Private mintMouseCol As Integer
    Dim mRoomTypeDescription As String
    ''' <summary>
    ''' Mirrors column 4 of the selected row and the txtRoomTypeDesc text box.
    ''' </summary>
    Public Property RoomTypeDescription() As String
        Get
            Return mRoomTypeDescription
        End Get
        Set(ByVal Value As String)
            mRoomTypeDescription = Value
        End Set
    End Property
    ''' <summary>
    ''' Translation runs after InitializeComponent so that the controls it is handed already exist.
    ''' </summary>
    Public Sub New()

        ''This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        Globals.Translate.TranslateForm(Me)
    End Sub

    '''Data map for the Room Type column of the grid.
    Private dmRmType As New Collections.Specialized.ListDictionary

    ''' <summary>
    ''' Opens the image dialog for the current grid row.
    ''' </summary>
    Private Sub cmdRoomImages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRoomImages.Click
        ShowRoomTypeImagesScreen()
    End Sub

    ''' <summary>
    ''' Errors from the qualifier step are reported inside SaveData and not rethrown, so they do not
    ''' stop the dialog from closing.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            SaveData()
            ' A failed room type save throws out of SaveData, so the dialog stays open then.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without calling SaveData, so nothing edited in the tables is written.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The OK and Cancel buttons swap between blue and grey translated images as the mouse enters
    ''' and leaves them.
    ''' </summary>
    Private Sub cmdOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
        Me.cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub cmdOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
        Me.cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub cmdCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        Me.cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        Me.cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub
#Region "Form Level functions"

    ''<Summary>
    '##Starts an instance of Room type selection form. Based on the form mode
    '##(NEW or EDIT) the form is intialized. The Bitmap array, Bitmap data type
    '##is shared with the parent form which inititates this room type selection form.
    ''</Summary>
    Private Sub ShowRoomTypeImagesScreen()
        ''for this purpose we will use the line item collection
        ''to store them temporarily in the Grid.


        ''After selecting the images they will be added to the ImageCollection
        ''If the user hit cancel then the images will be discared
        ''and the ImageCollection will not be populated with the temp values


        If (grdRoomTypes.Row > 0 AndAlso grdRoomTypes.GetData(grdRoomTypes.Row, 0) IsNot Nothing AndAlso grdRoomTypes.GetData(grdRoomTypes.Row, 0) IsNot System.DBNull.Value) Then
            ' Column 0 stores the room type ID; the data map only changes what is displayed. The
            ' value is converted implicitly to Integer.
            Dim intRowTypeID As Integer = grdRoomTypes.GetData(grdRoomTypes.Row, 0)

            ' The image form is created for this room type's ID.
            Dim frmRoomTypeImages As New frmSetRoomTypeImages(intRowTypeID)
            frmRoomTypeImages.Dock = DockStyle.Fill


            'Verify that the Grid has the Room type Images.
            'If exists then send the existing Grid image Path values to the form.


            If (grdRoomTypes.GetData(grdRoomTypes.Row, 6) IsNot Nothing AndAlso grdRoomTypes.GetData(grdRoomTypes.Row, 6) IsNot System.DBNull.Value) Then
                ' Column 6 holds the image text for the room type. It is handed to the dialog so
                ' that it opens on the current images, and a blank string is passed when the cell
                ' is null.
                frmRoomTypeImages.RoomTypeImages = grdRoomTypes.GetData(grdRoomTypes.Row, 6)
            Else
                frmRoomTypeImages.RoomTypeImages = ""
            End If


            ' The folder set in Load as the install path plus VM_Web\Images\.
            frmRoomTypeImages.PhotoPath = lblGraphicPath.Text.Trim
            ' Column 6 is overwritten only on OK, so Cancel leaves the grid unchanged.
            If (frmRoomTypeImages.ShowDialog() = Windows.Forms.DialogResult.OK) Then

                grdRoomTypes.SetData(grdRoomTypes.Row, 6, frmRoomTypeImages.RoomTypeImages)

            End If
            frmRoomTypeImages = Nothing
        Else
            ' Shown for the header row and for any row whose column 0 is empty, which includes the
            ' blank entry row at the bottom.
            MsgBox(m_sMsg_Please_select_the_Room_Ty)
        End If

    End Sub

    ''' <summary>
    ''' Loads the qualifier master table and all link rows, then builds an initial per-type view.
    ''' During Load mRoomTypeID is still 0 here, and Load rebuilds the view once the first row's ID
    ''' is known.
    ''' </summary>
    Private Sub SetupTables()

        mdtRoomQualifierType = Globals.Tables.RoomQualifierType(" ORDER BY [Description] ")

        dtRoomTypeQualifiers = DataGlobals.Tables2011.WebRoomTypeQualifiers("")

        mLstQualifiersView = New System.Data.DataView(dtRoomTypeQualifiers, "RoomTypeID = '" & mRoomTypeID & "'", "", DataViewRowState.CurrentRows)

    End Sub

    ''' <summary>
    ''' Fills dmRmType with ID-to-description pairs and attaches it to column 0. If marrRoomType is
    ''' Nothing or repeats an ID, the exception is swallowed and the map is left partly filled or
    ''' unattached.
    ''' </summary>
    Private Sub sbSetupGridDropDowns()

        Try

            For Each obj As ComboArray In marrRoomType
                ' Add DROP-DOWN for various Category
                dmRmType.Add(obj.ID, obj.Description)
            Next

            ' With the data map, GetData on column 0 returns the ID while GetDataDisplay returns
            ' the room type name. The duplicate check, the tooltips and the delete prompt all use
            ' the name.
            grdRoomTypes.Cols(0).DataMap = dmRmType

        Catch
        End Try

    End Sub

    Private Sub SetupComboBox()

        Try
            ' Any error is swallowed and marrRoomType stays Nothing, which sbSetupGridDropDowns
            ' then absorbs in its own handler.
            marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "RoomType", True)
        Catch
        End Try

    End Sub

    Private Sub sbFillScreen()

        ' ';' is the same separator RefreshAmenitiesBasedOnItemsChecked uses when it joins amenity
        ' descriptions.
        mdtWebRoomType = WebLinkRes.GetRoomTypesWithAmenities(";"c)

        If mdtWebRoomType IsNot Nothing Then
            mdtWebRoomType.TableName = "WebRoomType"
        End If

    End Sub

    ''' <summary>
    ''' Binds the grid to mdtWebRoomType and configures ten columns by position: 0 room type, 1 cut
    ''' off, 2 adults, 3 children, 4 description, 5 amenities from master, 6 images, 7 max adults, 8
    ''' amenities, 9 room type text. The table must therefore have at least ten columns.
    ''' </summary>
    Sub SetupTwoWaygrids()

        ' Clears earlier content before rebinding so no old rows or settings remain.
        grdRoomTypes.Clear()

        grdRoomTypes.DataSource = mdtWebRoomType

        ' Only columns 0 to 4 are visible. Column 4 is read-only in the grid because
        ' txtRoomTypeDesc is the control that edits it.
        grdRoomTypes.Cols(0).AllowEditing = True
        grdRoomTypes.Cols(0).Visible = True
        grdRoomTypes.Cols(1).AllowEditing = True
        grdRoomTypes.Cols(1).Visible = True
        grdRoomTypes.Cols(2).AllowEditing = True
        grdRoomTypes.Cols(2).Visible = True
        grdRoomTypes.Cols(3).AllowEditing = True
        grdRoomTypes.Cols(3).Visible = True
        grdRoomTypes.Cols(4).AllowEditing = False
        grdRoomTypes.Cols(4).Visible = True
        grdRoomTypes.Cols(5).AllowEditing = True
        grdRoomTypes.Cols(5).Visible = False
        grdRoomTypes.Cols(6).AllowEditing = False
        grdRoomTypes.Cols(6).Visible = False
        grdRoomTypes.Cols(7).AllowEditing = False
        grdRoomTypes.Cols(7).Visible = False
        grdRoomTypes.Cols(8).AllowEditing = False
        grdRoomTypes.Cols(8).Visible = False
        grdRoomTypes.Cols(9).AllowEditing = False
        grdRoomTypes.Cols(9).Visible = False

        grdRoomTypes.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(9).TextAlignFixed = TextAlignEnum.CenterCenter

        grdRoomTypes.Cols(0).TextAlign = TextAlignEnum.LeftCenter
        grdRoomTypes.Cols(1).TextAlign = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdRoomTypes.Cols(4).TextAlign = TextAlignEnum.LeftCenter
        grdRoomTypes.Cols(5).TextAlign = TextAlignEnum.LeftCenter
        grdRoomTypes.Cols(6).TextAlign = TextAlignEnum.LeftCenter
        grdRoomTypes.Cols(7).TextAlign = TextAlignEnum.LeftCenter
        grdRoomTypes.Cols(8).TextAlign = TextAlignEnum.LeftCenter
        grdRoomTypes.Cols(9).TextAlign = TextAlignEnum.LeftCenter

        PaintGrid(grdRoomTypes, 0, 1, 0, grdRoomTypes.Cols.Count - 1, -1, -1, -1, -1)

        grdRoomTypes.Cols(0).Width = 80
        grdRoomTypes.Cols(1).Width = 64
        grdRoomTypes.Cols(2).Width = 60
        grdRoomTypes.Cols(3).Width = 75
        grdRoomTypes.Cols(4).Width = 250
        grdRoomTypes.Cols(5).Width = 150
        grdRoomTypes.Cols(6).Width = 150
        grdRoomTypes.Cols(7).Width = 75
        grdRoomTypes.Cols(8).Width = 250
        grdRoomTypes.Cols(9).Width = 500
        ' Row 0 is the fixed header row, so the captions replace the bound column names.
        grdRoomTypes(0, 0) = m_sMsg_ROOM_TYPE
        grdRoomTypes(0, 1) = m_sMsg_CUT_OFF
        grdRoomTypes(0, 2) = m_sMsg_ADULTS
        grdRoomTypes(0, 3) = m_sMsg_CHILDREN
        grdRoomTypes(0, 4) = m_sMsg_DESCRIPTION
        grdRoomTypes(0, 5) = m_sMsg_AMENITIES_FROM_MASTER_TAB
        grdRoomTypes(0, 6) = m_sMsg_IMAGES
        grdRoomTypes(0, 7) = m_sMsg_MAX_ADULTS
        grdRoomTypes(0, 8) = m_sMsg_AMENITIES
        grdRoomTypes(0, 9) = m_sMsg_ROOMTYPE_DESC

        ' Must come after binding, because the data map is attached to the bound column 0.
        sbSetupGridDropDowns()

        ' Appends the blank entry row. DupRoomTypeID, AfterEdit and KeyUp treat the grid's last
        ' row as this row, and SaveData drops the last table row while its ID is still DBNull.
        grdRoomTypes.Rows.Add()

        ' Sorting stays off so grid rows keep the order of the table's default view, which the
        ' delete handler relies on.
        grdRoomTypes.AllowSorting = AllowSortingEnum.None

    End Sub

    ''' <summary>
    ''' Loads column 4 of the selected row into both RoomTypeDescription and the text box. Both are
    ''' blanked when the header or no row is selected, or when the cell is null.
    ''' </summary>
    Public Sub SetupDescriptionTextBox()

        txtRoomTypeDesc.Text = ""
        If (grdRoomTypes.RowSel <= 0) Then
            RoomTypeDescription = ""
            txtRoomTypeDesc.Text = ""
            Return
        End If

        If (grdRoomTypes.GetData(grdRoomTypes.RowSel, 4) IsNot Nothing AndAlso grdRoomTypes.GetData(grdRoomTypes.RowSel, 4) IsNot System.DBNull.Value) Then
            RoomTypeDescription = grdRoomTypes.GetData(grdRoomTypes.RowSel, 4)
            txtRoomTypeDesc.Text = RoomTypeDescription
        Else
            RoomTypeDescription = ""
            txtRoomTypeDesc.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Saves in two steps: first the room type table, whose errors propagate to cmdOK_Click, then
    ''' the qualifier links, whose errors are shown and swallowed.
    ''' </summary>
    Private Sub SaveData()

        Try
            If (mdtWebRoomType IsNot Nothing AndAlso mdtWebRoomType.Rows.Count > 0) Then
                ' Commits any cell still being edited, so its validation runs and the value
                ' reaches the table before the update.
                grdRoomTypes.FinishEditing()

                ' Only the last table row is checked. A null ID there marks the blank entry row,
                ' which is deleted so it is not saved as a record.
                If (IsDBNull(mdtWebRoomType.Rows(mdtWebRoomType.Rows.Count - 1)(0))) Then
                    mdtWebRoomType.Rows(mdtWebRoomType.Rows.Count - 1).Delete()
                End If

                Globals.SQLServer.UpdateByDataTable(mdtWebRoomType, "")

            End If


        Catch ex As Exception
            ' Rethrows with the original stack, so the qualifier step below is skipped and the
            ' caller keeps the dialog open.
            Throw
        End Try

        ' The qualifier links are saved in a second step. A failure in the room type save is passed
        ' to the caller and this step is skipped.
        Try
            ' GetChanges returns Nothing when no link row was added, changed or deleted, so Update
            ' is called only when there is something to write.
            If (dtRoomTypeQualifiers.GetChanges IsNot Nothing) Then
                Globals.Tables.Update(dtRoomTypeQualifiers)
            Else
                Exit Sub
            End If

        Catch ex As Exception
            ' The message is shown here and the exception is not rethrown, so cmdOK_Click still
            ' closes the form.
            MsgBox(m_sMsg_Caught_exception & ": " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when another data row shows the same room type name. The scan runs from row 1
    ''' to Rows.Count - 2, which skips the header and the trailing entry row. For example, with 5
    ''' grid rows it checks rows 1 to 3. Display text is compared after trimming, so the mapped
    ''' names are compared rather than the IDs, and the Row argument keeps a row from matching
    ''' itself.
    ''' </summary>
    Private Function DupRoomTypeID(ByVal strRoomType As String, ByVal Row As Integer) As Boolean

        Dim i As Integer
        Dim blnDupRoomTypeID As Boolean = False

        For i = 1 To grdRoomTypes.Rows.Count - 2
            If grdRoomTypes.GetDataDisplay(i, 0).Trim = strRoomType.Trim AndAlso Row <> i Then
                blnDupRoomTypeID = True
                Exit For
            End If
        Next i

        Return (blnDupRoomTypeID)

    End Function

    ''' <summary>
    ''' Checks columns 0 through 4 of the selected row. At the first null cell it shows one message
    ''' and returns False.
    ''' </summary>
    Private Function ValidateEntryBeforeAddingAmenities() As Boolean

        Dim i As Integer
        Dim blnValidated As Boolean = True

        For i = 0 To 4
            If (grdRoomTypes.GetData(grdRoomTypes.RowSel, i) Is Nothing OrElse grdRoomTypes.GetData(grdRoomTypes.RowSel, i) Is System.DBNull.Value) Then
                MsgBox(m_sMsg_To_add_Amenities_please)
                blnValidated = False
                Exit For
            End If
        Next i

        Return blnValidated
    End Function

    ''<Summary>
    '## Setup Qualifiers ListView
    ''</Summary>
    Private Sub SetupQualifiers()

        Dim intCount As Integer

        LstQualifiers.Columns.Add(m_sMsg_QUALIFIERS, LstQualifiers.Width - 5, HorizontalAlignment.Left)
        LstQualifiers.Columns.Add(m_sMsg_id, 0, HorizontalAlignment.Left)

        For intCount = 0 To mdtRoomQualifierType.Rows.Count - 1

            LstQualifiers.Items.Add(mdtRoomQualifierType.Rows(intCount)("description"))
            LstQualifiers.Items(intCount).SubItems.Add(mdtRoomQualifierType.Rows(intCount)("qualifiertypeid"))

        Next
    End Sub


    ''' <summary>
    ''' Unchecks every item, then checks each item whose ID appears in a link row of the current
    ''' view. The suspend flag stops the resulting ItemCheck events from adding or deleting link
    ''' rows. The amenity cells are then rebuilt from the view.
    ''' </summary>
    Private Sub CheckQualifiers()

        Dim intCount As Integer
        Dim rowCount As Integer

        ' Must be set before any Checked change below, because each change raises
        ' LstQualifiers_ItemCheck.
        mSuspendRoomQualifierEdit = True

        For rowCount = 0 To LstQualifiers.Items.Count - 1
            LstQualifiers.Items.Item(rowCount).Checked = False
        Next rowCount

        For rowCount = 0 To LstQualifiers.Items.Count - 1
            For intCount = 0 To mLstQualifiersView.Count - 1

                If (mLstQualifiersView(intCount).Item("QualifierTypeID") = LstQualifiers.Items(rowCount).SubItems.Item(1).Text) = True Then
                    LstQualifiers.Items(rowCount).Checked = True
                End If

            Next intCount
        Next rowCount

        mSuspendRoomQualifierEdit = False
        RefreshAmenitiesBasedOnItemsChecked()
    End Sub

    ''' <summary>
    ''' Toggles a link by whether one exists, not by e.NewValue. If the view holds a row for the
    ''' item's qualifier it is deleted, otherwise a row is added. For example, with room type 12
    ''' selected, checking qualifier 5 adds the link (12, 5), and unchecking finds and deletes it.
    ''' ItemCheck fires before the checkbox changes, but the refresh reads the view, which already
    ''' reflects the edit.
    ''' </summary>
    Private Sub LstQualifiers_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LstQualifiers.ItemCheck
        Dim intCount As Integer
        Dim drRoomQualifier As DataRow

        ' Set on every ItemCheck, including those made while edits are suspended.
        mblnUserEditedRoomTypeQualifier = True

        If (mSuspendRoomQualifierEdit = False) Then
            'only make the transaction if we have a valid roomtype selected
            If (mRoomTypeID > 0) Then

                For intCount = 0 To mLstQualifiersView.Count - 1
                    If (mLstQualifiersView(intCount).Item("QualifierTypeID") = LstQualifiers.Items(e.Index).SubItems.Item(1).Text) = True Then
                        ' Deleting through the view hides the row from the CurrentRows view at
                        ' once. A row loaded from the database stays in the table marked Deleted
                        ' for SaveData to remove.
                        mLstQualifiersView(intCount).Delete()
                        RefreshAmenitiesBasedOnItemsChecked()
                        Exit Sub
                    End If
                Next

                ' The new row is added to the underlying table. Because its RoomTypeID matches the
                ' view's filter, the view picks it up immediately.
                drRoomQualifier = mLstQualifiersView.Table.NewRow
                drRoomQualifier.Item("RoomTypeID") = mRoomTypeID
                drRoomQualifier.Item("QualifierTypeID") = LstQualifiers.Items(e.Index).SubItems.Item(1).Text
                mLstQualifiersView.Table.Rows.Add(drRoomQualifier)
                RefreshAmenitiesBasedOnItemsChecked()
            End If

        End If

    End Sub
    ''<Summary>
    '## Updates Amenities in WebRoomType table :column 'AmenitiesFromMaster'
    '## for the room selected with the respective changes in the amenities
    ''</Summary>
    Private Sub RefreshAmenitiesBasedOnItemsChecked()
        Dim intCount As Integer
        Dim strQualifierList As String
        ' Cleared before appending, because the loop below extends the property value.
        mRoomTypeAmenities = ""

        For intCount = 0 To mLstQualifiersView.Count - 1
            strQualifierList = strQualifierList & mLstQualifiersView(intCount).Item("QualifierTypeID")

            If Not (intCount = (mLstQualifiersView.Count - 1)) Then
                strQualifierList = strQualifierList & ","
            End If
        Next

        ' With no links the list stays Nothing, so an empty string is written to both amenity
        ' columns.
        If strQualifierList IsNot Nothing Then
            If (strQualifierList.Trim <> String.Empty) Then
                mdVWRoomQualifierTypeView = New DataView(mdtRoomQualifierType, " QualifierTypeID in (" & strQualifierList & ")", "[Description] ASC", DataViewRowState.CurrentRows)

                For intCount = 0 To mdVWRoomQualifierTypeView.Count - 1
                    RoomTypeAmenities = RoomTypeAmenities & mdVWRoomQualifierTypeView(intCount).Item("Description")
                    If Not (intCount = (mdVWRoomQualifierTypeView.Count - 1)) Then
                        RoomTypeAmenities = RoomTypeAmenities & ";"
                    End If
                Next
            End If
        End If

        If (grdRoomTypes.RowSel > 0) Then
            ' The same text goes to column 5 and to column 8.
            grdRoomTypes.SetData(grdRoomTypes.RowSel, 5, RoomTypeAmenities)
            grdRoomTypes.SetData(grdRoomTypes.RowSel, 8, RoomTypeAmenities)

        End If


    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Builds the screen with loading mode on, picks up the first data row's ID, sets up the
    ''' qualifier list and leaves both editors disabled. Any exception is shown in a message box.
    ''' </summary>
    Private Sub frmWebRoomType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.lblGraphicPath.Text = Trim(Utility.VM_InstallPath() & "VM_Web\Images\")

            m_bLoading = True
            SetupTables()
            SetupComboBox()
            sbFillScreen()
            SetupTwoWaygrids()

            ' Always true here because the header row exists. Row 1 is either the first record or,
            ' for an empty table, the blank entry row, which gives ID 0.
            If grdRoomTypes.Rows.Count > 0 Then
                If grdRoomTypes.GetData(1, 0) IsNot Nothing AndAlso grdRoomTypes.GetData(1, 0) IsNot System.DBNull.Value Then
                    mRoomTypeID = grdRoomTypes.GetData(1, 0)
                Else
                    mRoomTypeID = 0
                End If
            End If

            ' Rebuilds the per-type view now that mRoomTypeID holds the first row's ID.
            mLstQualifiersView = New System.Data.DataView(dtRoomTypeQualifiers, "RoomTypeID = '" & mRoomTypeID & "'", "", DataViewRowState.CurrentRows)
            SetupQualifiers()
            ' The editors stay disabled until grdRoomTypes_RowColChange sees a row with a valid
            ' ID.
            LstQualifiers.Enabled = False
            txtRoomTypeDesc.Enabled = False
            If (grdRoomTypes.Rows.Count >= 1) Then
                ' Any RowColChange this raises returns early because m_bLoading is still True.
                grdRoomTypes.RowSel = 1
            End If
            Common2011.SetGridColor(grdRoomTypes)

            m_bLoading = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmWebRoomType_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing

    End Sub
#End Region

#Region " grdRoomTypes "

    ''' <summary>
    ''' For any column other than 0, a row without a room type has its typed text blanked and a
    ''' message shown. The edit is not cancelled, so the cell ends up empty. Columns 0 to 3 then get
    ''' their own checks, and errors are swallowed.
    ''' </summary>
    Private Sub grdRoomTypes_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdRoomTypes.ValidateEdit
        Try
            ''We need to prevent the editing of the grid if the User
            ''Has not selected a Hotel.
            If (e.Col <> 0) Then
                If (grdRoomTypes(e.Row, 0) Is Nothing OrElse grdRoomTypes(e.Row, 0) Is System.DBNull.Value OrElse grdRoomTypes(e.Row, 0).ToString() = "") Then

                    If grdRoomTypes.Editor.Text <> "" Then
                        grdRoomTypes.Editor.Text = ""
                        MsgBox(m_sMsg_Please_select_Room_Type_b)
                    End If

                    Return
                End If
            End If

            Select Case e.Col

                Case 0 ''ROOM TYPE
                    ' The editor text is the displayed name, which matches what DupRoomTypeID
                    ' compares.
                    If (DupRoomTypeID(grdRoomTypes.Editor.Text, e.Row)) Then
                        e.Cancel = True
                        MsgBox(m_sMsg_Duplicate_Entry_Room_Typ & ": " & grdRoomTypes.Editor.Text.Trim & " " & m_sMsg_is_already_selected)

                        Return
                    Else
                        ' Column 9 keeps the trimmed room type name as text next to the ID in
                        ' column 0.
                        grdRoomTypes(e.Row, 9) = grdRoomTypes.Editor.Text.Trim
                    End If
                Case 1   ''CUT OFF
                    ' An empty cut off cancels the edit, so the old value stays and the cell stays
                    ' in edit mode. Columns 2 and 3 follow the same rule.
                    If (grdRoomTypes.Editor.Text = "") Then
                        e.Cancel = True
                        MsgBox(m_sMsg_Please_enter_Cut_Off_for)
                    End If


                Case 2   ''ADULTS
                    If (grdRoomTypes.Editor.Text = "") Then
                        e.Cancel = True
                        MsgBox(m_sMsg_Please_enter_number_of_Ad)
                        Return
                    End If

                Case 3   ''CHILDREN
                    If (grdRoomTypes.Editor.Text = "") Then
                        e.Cancel = True
                        MsgBox(m_sMsg_Please_enter_the_number_o)
                        Return
                    End If

                Case Else
                    ''Nothing to do
            End Select

        Catch ex As Exception
            ''Nothing to do
        End Try
    End Sub

    ''' <summary>
    ''' After an edit on the last row puts a non-blank value in any of columns 0 to 3, a new blank
    ''' entry row is added and the selection moves one column right on the edited row. For example,
    ''' entering a cut off on trailing row 5 adds row 6 and selects (5, 2).
    ''' </summary>
    Private Sub grdRoomTypes_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRoomTypes.AfterEdit
        Try
            Dim i As Integer
            If (e.Row = grdRoomTypes.Rows.Count - 1) Then
                For i = 0 To 3
                    If (grdRoomTypes.GetData(e.Row, i) IsNot Nothing AndAlso grdRoomTypes.GetData(e.Row, i) IsNot System.DBNull.Value AndAlso Trim(grdRoomTypes.GetData(e.Row, i)) IsNot String.Empty) Then
                        grdRoomTypes.Rows.Add()
                        If (e.Col + 1 > grdRoomTypes.Cols.Count) Then Exit For
                        grdRoomTypes.Select(e.Row, e.Col + 1)
                        Exit For
                    End If
                Next i
            End If
        Catch ex As Exception
            ''Nothing to do
        End Try
    End Sub

    Private Sub grdRoomTypes_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRoomTypes.BeforeRowColChange

    End Sub

    ''' <summary>
    ''' Records the new current row.
    ''' </summary>
    Private Sub grdRoomTypes_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRoomTypes.AfterRowColChange
        mintRoomTypeRow = e.NewRange.r1
    End Sub

    ''<Summary>
    '## Task : Delete selected row from the grid
    '### Checks the row is selected to Delete and prompts for user Input YES/NO
    '#### it deletes the row from the mdtWebRoomType table and from
    '#### the mLstQualifiersView table (filters the room type and delete the row)
    ''</Summary>
    Private Sub grdRoomTypes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdRoomTypes.KeyUp
        ' Delete removes a data row after a Yes/No prompt. The row test excludes the header and
        ' the trailing entry row.
        Try

            If (e.KeyCode = Keys.Delete) AndAlso _
                    (grdRoomTypes.Row > 0 AndAlso grdRoomTypes.Row < grdRoomTypes.Rows.Count - 1) Then

                If (MsgBox(m_sMsg_Delete_Room_Type & ": " & Trim(grdRoomTypes.GetDataDisplay(grdRoomTypes.Row, 0)) & "?", MsgBoxStyle.YesNo, m_sMsg_Confirm_Delete) = MsgBoxResult.Yes) Then
                    Dim intSource As String = ""

                    ' Grid row r maps to row r - 1 of the table's default view, which leaves out
                    ' deleted rows, because grid row 0 is the header. This holds only while the
                    ' grid is not sorted, which is why BeforeSort cancels every sort.
                    intSource = mdtWebRoomType.DefaultView(grdRoomTypes.Row - 1)("RoomTypeID")

                    Dim intRoomTypeID As Integer = Int32.Parse(IIf(intSource Is String.Empty, 0, intSource))
                    ' The row is deleted through the same default view index that supplied the ID.
                    ' An added row is removed outright, and a loaded row is marked Deleted for
                    ' SaveData.
                    mdtWebRoomType.DefaultView(grdRoomTypes.Row - 1).Delete()

                    'delete rows from an unbound table filtered by the common room type id
                    mLstQualifiersView.Sort = "RoomTypeID"
                    While (mLstQualifiersView.Find(intRoomTypeID) >= 0)
                        mLstQualifiersView.Delete(mLstQualifiersView.Find(intRoomTypeID))
                    End While

                    ' Clears the selection state so the editors stay off until another row is
                    ' chosen.
                    txtRoomTypeDesc.Enabled = False
                    txtRoomTypeDesc.Text = ""
                    LstQualifiers.Enabled = False
                    mRoomTypeID = 0

                    Try
                        ' Shows the name in the row that now sits at the deleted row's index, if
                        ' there is one.
                        lblSelectedRoomType.Text = m_sMsg_Selected_Room_Type & ": " & grdRoomTypes.GetDataDisplay(grdRoomTypes.Row, 0)
                    Catch ex As Exception
                        '''Nothing to do here
                    End Try
                End If
            End If
        Catch ex As Exception
            '''Nothing to do here
        End Try
    End Sub

    ''' <summary>
    ''' Tooltips are built only for column 0 and columns 4 and up, and only when the mouse moves
    ''' onto a different cell. The old tooltip is disposed before a new one is created.
    ''' </summary>
    Private Sub grdRoomTypes_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRoomTypes.MouseMove
        ' To show ToolTip only for the Type and Code fields.
        Dim strToolTipText As String
        If (grdRoomTypes.MouseRow >= 0) Then
            If (grdRoomTypes.MouseCol = 0 OrElse grdRoomTypes.MouseCol >= 4) Then
                If (grdRoomTypes.MouseRow <> mintMouseRow OrElse grdRoomTypes.MouseCol <> mintMouseCol) Then
                    mintMouseRow = grdRoomTypes.MouseRow
                    mintMouseCol = grdRoomTypes.MouseCol

                    If Not mttTooltip Is Nothing Then
                        mttTooltip.Dispose()
                    End If
                    mttTooltip = New ToolTip
                    mttTooltip.ShowAlways = True
                    mttTooltip.AutoPopDelay = 3000
                    mttTooltip.InitialDelay = 400
                    mttTooltip.ReshowDelay = 400
                    mttTooltip.ShowAlways = True
                    ' For ToolTip of the Room Type field.
                    If (grdRoomTypes.MouseCol = 0 AndAlso grdRoomTypes.MouseRow >= 1) Then
                        If (grdRoomTypes.GetData(mintMouseRow, mintMouseCol) IsNot System.DBNull.Value AndAlso grdRoomTypes.GetData(mintMouseRow, mintMouseCol) IsNot Nothing) Then
                            strToolTipText = strToolTipText _
                                    & m_sMsg_ROOM_TYPE & ":" & grdRoomTypes.GetDataDisplay(mintMouseRow, 0) & vbCrLf _
                                    & m_sMsg_CUT_OFF & ":" & grdRoomTypes.GetData(mintMouseRow, 1) & vbCrLf _
                                    & m_sMsg_ADULTS & ":" & grdRoomTypes.GetData(mintMouseRow, 2) & vbCrLf _
                                    & m_sMsg_CHILDREN & ":" & grdRoomTypes.GetData(mintMouseRow, 3) & vbCrLf _
                                    & m_sMsg_DESCRIPTION & ":" & grdRoomTypes.GetData(mintMouseRow, 4) & vbCrLf _
                                    & m_sMsg_IMAGES & ":" & grdRoomTypes.GetData(mintMouseRow, 6) & vbCrLf _
                                    & m_sMsg_AMENITIES & ":" & grdRoomTypes.GetData(mintMouseRow, 8) & vbCrLf
                        End If

                        ' If the cell is empty, strToolTipText stays Nothing and no tip text is
                        ' set.
                        mttTooltip.SetToolTip(grdRoomTypes, strToolTipText)
                        Exit Sub
                    ElseIf (grdRoomTypes.MouseCol >= 4 AndAlso grdRoomTypes.MouseRow >= 1) Then
                        If (grdRoomTypes.GetData(mintMouseRow, mintMouseCol) IsNot System.DBNull.Value AndAlso grdRoomTypes.GetData(mintMouseRow, mintMouseCol) IsNot Nothing) Then
                            strToolTipText = grdRoomTypes.GetData(mintMouseRow, mintMouseCol)
                        End If

                        mttTooltip.SetToolTip(grdRoomTypes, strToolTipText)
                        Exit Sub
                    End If


                End If
            End If
        End If
        ' Also runs for columns 1 to 3 and the header row, so returning to a tooltip cell counts
        ' as a new cell.
        mintMouseRow = grdRoomTypes.MouseRow
        mintMouseCol = grdRoomTypes.MouseCol
    End Sub

    Private Sub grdRoomTypes_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdRoomTypes.BeforeEdit

    End Sub

    ''<Summary>
    '## Task : Fetches Data for the selected Room Type
    ''</Summary>
    Private Sub grdRoomTypes_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRoomTypes.RowColChange
        ' When the selected row's ID differs from mRoomTypeID, this adopts the ID, rebuilds the
        ' qualifier view and checkboxes, reloads the description and enables the editors only for
        ' a non-zero ID. Reselecting the same ID exits early. Errors are swallowed.
        Try

            If (grdRoomTypes.Row < 1) Then Exit Sub

            Dim grdVar As C1.Win.C1FlexGrid.C1FlexGrid = grdRoomTypes

            If m_bLoading = True Then
                Return
            End If

            If grdVar.RowSel > 0 Then
                If grdVar.GetData(grdVar.RowSel, 0) IsNot Nothing AndAlso grdVar.GetData(grdVar.RowSel, 0) IsNot System.DBNull.Value Then
                    ' CInt throws for non-numeric text, which the outer Catch absorbs, so the rest
                    ' of the refresh is skipped.
                    If Trim(grdVar.GetData(grdRoomTypes.RowSel, 0)) <> "" AndAlso IsNumeric(CInt(Trim(grdVar.GetData(grdVar.RowSel, 0)))) Then
                        If (CInt(Trim(grdVar.GetData(grdVar.RowSel, 0)))) = mRoomTypeID Then
                            Exit Sub
                        Else
                            mRoomTypeID = grdVar.GetData(grdRoomTypes.RowSel, 0)
                            Try
                                lblSelectedRoomType.Text = m_sMsg_Selected_Room_Type & ": " & grdVar.GetDataDisplay(grdVar.RowSel, 0)
                            Catch ex As Exception
                                '''Nothing to do here
                            End Try
                        End If
                    Else
                        mRoomTypeID = 0
                        lblSelectedRoomType.Text = m_sMsg_Selected_Room_Type & ": "
                    End If
                Else
                    mRoomTypeID = 0
                    lblSelectedRoomType.Text = m_sMsg_Selected_Room_Type & ": "
                End If
            Else
                mRoomTypeID = 0
                lblSelectedRoomType.Text = m_sMsg_Selected_Room_Type & ": "
            End If

            mLstQualifiersView = New System.Data.DataView(dtRoomTypeQualifiers, "RoomTypeID = '" & mRoomTypeID & "'", "", DataViewRowState.CurrentRows)

            ' The list is empty only after AfterSort has cleared it, so the items are rebuilt only
            ' then.
            If LstQualifiers.Items.Count = 0 Then
                SetupQualifiers()
            End If

            CheckQualifiers()

            SetupDescriptionTextBox()

            If mRoomTypeID = 0 Then
                txtRoomTypeDesc.Enabled = False
                LstQualifiers.Enabled = False
            Else
                txtRoomTypeDesc.Enabled = True
                LstQualifiers.Enabled = True
            End If
            grdVar = Nothing
        Catch ex As Exception
            ''Nothing to do here
        End Try
    End Sub

    ''' <summary>
    ''' In cut off, adults and children, only digits, '.', backspace (Chr(8)) and Chr(127) reach the
    ''' editor; any other key is swallowed.
    ''' </summary>
    Private Sub grdRoomTypes_KeyPressEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles grdRoomTypes.KeyPressEdit

        ' Only allow numbers and the backspace key. 
        If (e.Col = 1 OrElse e.Col = 2 OrElse e.Col = 3) Then
            Select Case e.KeyChar
                Case Chr(8), ".", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", Chr(127)
                    Exit Select
                Case Else
                    ' Disable any key that we don't want.
                    e.Handled = True
            End Select
        End If

    End Sub

    ''<Summary>
    '## Empties the Line items ListView before a rowcolchange event.
    ''</Summary>
    Private Sub grdRoomTypes_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdRoomTypes.AfterSort
        ' Clears the description, disables both editors, selects the header cell and resets
        ' mRoomTypeID, so the next row change rebuilds the list.
        Try

            txtRoomTypeDesc.Text = ""
            txtRoomTypeDesc.Enabled = False
            LstQualifiers.Enabled = False
            LstQualifiers.Clear()

            grdRoomTypes.Select(0, e.Col)
            mRoomTypeID = 0

        Catch ex As Exception
            ''can be ignored.
        End Try
    End Sub

    Private Sub grdRoomTypes_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdRoomTypes.BeforeSort
        ' Every sort request is cancelled, so grid rows stay in the table's default view order.
        e.Cancel = True
    End Sub

#End Region

#Region " txtRoomTypeDesc "
    ''' <summary>
    ''' When the box loses focus, its text is written to column 4 of the selected row if that row
    ''' has a room type ID. This is the only way column 4 changes, because the grid column is
    ''' read-only.
    ''' </summary>
    Private Sub txtRoomTypeDesc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoomTypeDesc.LostFocus
        Try
            If (grdRoomTypes.RowSel <= 0) Then Return
            If (grdRoomTypes.GetData(grdRoomTypes.RowSel, 0) Is Nothing OrElse grdRoomTypes.GetData(grdRoomTypes.RowSel, 0) Is System.DBNull.Value) Then Return
            RoomTypeDescription = txtRoomTypeDesc.Text
            grdRoomTypes.SetData(grdRoomTypes.RowSel, 4, RoomTypeDescription)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' An enabled box with no selected row or no room type shows a message and sends focus back to
    ''' the grid.
    ''' </summary>
    Private Sub txtRoomTypeDesc_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoomTypeDesc.Enter
        Try
            If Not txtRoomTypeDesc.Enabled Then Return

            If (grdRoomTypes.RowSel <= 0) Then
                MsgBox(m_sMsg_Please_select_the_Room_Ty_desc)
                grdRoomTypes.Focus()
                Return
            End If

            If (grdRoomTypes.GetData(grdRoomTypes.RowSel, 0) Is Nothing OrElse grdRoomTypes.GetData(grdRoomTypes.RowSel, 0) Is System.DBNull.Value) Then
                MsgBox(m_sMsg_Please_enter_the_Room_Typ)
                grdRoomTypes.Focus()
                Return
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

#End Region
End Class
