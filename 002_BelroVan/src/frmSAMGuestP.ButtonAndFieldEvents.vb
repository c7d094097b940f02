Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.IO
Imports FluentValidation.Results


Partial Public Class frmSAMGuestP
    Inherits System.Windows.Forms.Form

    Private Sub pbLookup_Click(sender As System.Object, e As System.EventArgs) Handles pbLookup.Click

        Dim frm As New frmLU_Guest


        frm.ShowMembersOnly(False)


        ' Any result other than Cancel is taken to mean a guest was picked.
        If frm.ShowDialog() <> DialogResult.Cancel Then

            ' The ID is read through the frmLU_Guest type name, not from the frm instance shown
            ' above.
            mGuestHistoryID = frmLU_Guest.mGuestHistoryID
            ' The ID is an Integer, so only digits are placed into this WHERE clause.
            mdtGuestHistory = Tables.GuestHistory("WHERE GuestHistoryID = " & mGuestHistoryID)
            PopulateForm()
            txtGuestLName.Focus()
        End If

    End Sub

    Private Sub pbNew_Delete_Click(sender As System.Object, e As System.EventArgs) Handles pbNew_Delete.Click
        ' This stays CANCELED when nothing is selected in cboSource, so the form state is left
        ' unchanged.
        Dim UserSelection As eDeleteResult = eDeleteResult.CANCELED

        ' The New/Delete button acts as Insert, Delete or Cancel depending on m_FormState, as the
        ' note on each case describes.
        Select Case m_FormState


            ' When a locator is in Browse mode, no incentive code is selected
            ' from lookup and the New/Delete button says "Insert"
            Case eFormMode.BROWSE_NO_SOURCE_SELECTED
                ' Moving to insert mode clears the form for a new guest.
                m_FormState = eFormMode.UPDATE_SOURCE_INSERT
                ClearForm(m_FormState)


                ' When a locator is in Browse mode, an incentive code is selected
                ' from lookup and the New/Delete button says "Delete"
            Case eFormMode.BROWSE_SOURCE_SELECTED

                ' Only allow a delete if the guest entry is selected.
                If cboSource.SelectedIndex <> -1 Then
                    ' A cboSource selection here and a non-zero mGuestHistoryID inside OnDelete
                    ' are both needed before anything is deleted.
                    UserSelection = OnDelete()
                End If

                If UserSelection = eDeleteResult.DELETED Then
                    m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                    ClearForm(m_FormState)
                End If


                ' When a locator is in insert mode the New/Delete button says "Cancel"
            Case eFormMode.UPDATE_SOURCE_INSERT
                ' Leaving insert mode discards the entered data without saving.
                m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                ClearForm(m_FormState)

                ' When a locator is in update mode the New/Delete button says "Delete" and
                ' a sales source is selected from the combo box on the main form.
            Case eFormMode.UPDATE_SOURCE_SELECTED

                ' Only allow a delete if the incentive code is selected.
                If cboSource.SelectedIndex <> -1 Then
                    UserSelection = OnDelete()
                End If

                If UserSelection = eDeleteResult.DELETED Then
                    m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
                    ClearForm(m_FormState)
                End If


        End Select

    End Sub

    Private Sub CancelAllChanges()

        ' Get the row index of the currently selected sales source.
        Dim intCurrentlySelectedRowIndex As Integer
        intCurrentlySelectedRowIndex = m_FormState

        ' Cancel writes nothing. It clears the form and returns to browse mode with no guest
        ' selected.
        m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED
        ClearForm(m_FormState)

    End Sub


    Private Function OnDelete() As eDeleteResult
        Dim Response As MsgBoxResult
        Dim lRecCount As Integer

        ' With no guest loaded, no confirmation is shown and nothing is deleted.
        If mGuestHistoryID <> 0 Then

            Response = MsgBox(m_sMsg_Delete_Guest_Profile & Trim(txtGuestFName.Text) & ", " & Trim(txtGuestLName.Text) & "?", MsgBoxStyle.YesNo, m_sMsg_Caution)
            If (Response = MsgBoxResult.No) Then
                OnDelete = eDeleteResult.CANCELED
                Exit Function
            End If

            'Added 10/13/04 to check for at least one 0
            lRecCount = GetGuestRecordCount(mGuestHistoryID)

            ' A guest with any related records cannot be deleted. This check runs only after the
            ' user has confirmed, and the message quotes the incentive code rather than the name.
            If lRecCount > 0 Then
                MsgBox(m_sMsg_Can_not_delete_Guest_History & Trim(txtIncentive.Text) & m_sMsg_This_code_is_in_use, MsgBoxStyle.OkOnly, m_sMsg_Delete_failed)

                OnDelete = eDeleteResult.CANCELED
                Exit Function
                'End delete non zero
            End If

            Try


                'we need to find which row in the mdtGuestHistory to delete
                For i As Integer = 0 To mdtGuestHistory.Rows.Count - 1


                    ' Only the first row with this ID is marked. For a row loaded from the
                    ' database, Delete only flags it until Tables.Update sends it.
                    If mdtGuestHistory.Rows(i).Item("GuestHistoryID") = mGuestHistoryID Then


                        mdtGuestHistory.Rows(i).Delete()


                        'exit out of the for loop
                        Exit For
                    End If
                Next

                ' This must run before AcceptChanges below. Accepting first would clear the
                ' Deleted state, and the deletion would never reach the database.
                Tables.Update(mdtGuestHistory)

            Catch ex As Exception

                Dim ex1 As New ExceptionHandler
                ex1.CatchError(ex, "delete sales source total records", False)

                ' After a failed update, RejectChanges restores the marked row so the in-memory
                ' table still matches the database.
                mdtGuestHistory.RejectChanges()

                MsgBox(ExceptionHandler.Message, MsgBoxStyle.OkOnly, m_sMsg_Delete_failed)
                OnDelete = eDeleteResult.UNKNOWN_ERROR
                Exit Function

            End Try

            'reflect changes in Guest History table
            mdtGuestHistory.AcceptChanges()


        End If

    End Function

    Private Function GetGuestRecordCount(ByVal iGuestID As Integer) As Integer
        Dim strStoredProcedure As String
        Dim RetVal As Integer
        Dim spParams() As SqlParameter

        ' ReDim with upper bound 1 gives two slots: the input ID and the output total.
        ReDim spParams(1)


        strStoredProcedure = ""

        strStoredProcedure = "usp_VM_GetGuestRecordCount"

        spParams(0) = New SqlParameter("@GuestHistoryID", iGuestID)
        spParams(1) = New SqlParameter("@Total", RetVal)
        ' Without the Output direction, the count would not be written back into
        ' spParams(1).Value.
        spParams(1).Direction = ParameterDirection.Output


        Globals.SQLServer.ExecSPReturnValue(strStoredProcedure, spParams)


        ' The count is read from the parameter after the call, not from RetVal, which only
        ' supplied the starting value.
        GetGuestRecordCount = spParams(1).Value


    End Function


    Private Sub SetUpTax()

        Select Case miTaxStatus
            ' Status 0 selects the first entry. Every other value, including negatives, selects
            ' the second.
            Case 0
                cboTaxStatus.SelectedIndex = 0

            Case Else
                cboTaxStatus.SelectedIndex = 1
        End Select


    End Sub

    Private Sub pbCancel_Click(sender As System.Object, e As System.EventArgs) Handles pbCancel.Click

        'Call our cancel all changes routine
        CancelAllChanges()

    End Sub

    Private Sub pbSave_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_B")
    End Sub


    Private Sub pbSave_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_G")
    End Sub


    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub


    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    ''' <summary>
    ''' Guest first name, last name and Tax Status are required input
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ValidateData()
        ' Only the first failing field is reported. mValidated is only ever cleared here and never
        ' set True, so the caller must set it before calling.
        If txtGuestFName.Text = "" Then
            MsgBox(m_sMsg_Guest_first_name_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            Exit Sub
        ElseIf txtGuestLName.Text = "" Then
            MsgBox(m_sMsg_Guest_last_name_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
            Exit Sub
        ElseIf (cboTaxStatus.SelectedValue = -1) Or (cboTaxStatus.SelectedValue Is Nothing) Then
            MsgBox(m_sMsg_Tax_status_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_Data_Error)
            mValidated = False
        End If
    End Sub

    Private Sub txtIncentive_Leave(sender As System.Object, e As System.EventArgs) Handles txtIncentive.Leave

        ' Any non-blank code sets cboGuestType to 3 before the code is compared or checked. A code
        ' later rejected as a duplicate still changes the guest type.
        If RTrim(txtIncentive.Text) <> "" Then
            cboGuestType.SelectedValue = 3
        End If

        ' Option Compare Text makes this comparison case-insensitive. Changing only letter case or
        ' surrounding spaces is not treated as a new code, and every check below is skipped.
        If Trim(mCurrentTextIncentive) <> Trim(txtIncentive.Text) Then

            'If they changed the text in the incentive field, we could have
            'a new incentive code. In other words, the user did not necessarily
            'enter this information with the data entry program. If they get
            'an incentive code that is not unique, then give them another
            'change to authenticate him.  The change will be cancelled if the
            'give the right pass word otherwise the change will not take and
            'and they will have to make a decision on what to do next.
            'To complicate the matter, if the user does a backspace in the
            'incentive code the code is checked for uniqueness.  Therefore
            'do the last minute check to see if they really changed it by
            'pressing the Enter key and we check to see if the text did change.

            Select Case m_FormState

                ' In this state a typed code acts as a search: a matching record is loaded into
                ' the form instead of being edited.
                Case eFormMode.BROWSE_NO_SOURCE_SELECTED

                    Dim dtLocator As DataTable
                    Dim lIndex As Integer


                    'look for the locator based on the barcode
                    dtLocator = Tables.GuestHistory("WHERE GuestIncentiveCode = '" & Replace(txtIncentive.Text, "'", "''") & "'")

                    ' Clearing the remembered code means that leaving the field again with the
                    ' same text retries the search.
                    If dtLocator Is Nothing Then
                        mCurrentTextIncentive = ""
                        txtIncentive.Focus()
                        Exit Sub
                    End If


                    'if nothing was found then exit
                    If dtLocator.Rows.Count = 0 Then

                        'Have the focus return to the incentive code control
                        txtIncentive.Focus()

                        ' No match leaves mCurrentTextIncentive unchanged, so the search repeats
                        ' each time the field is left.
                        Exit Sub
                    End If



                    ' The first column of the first matching row is taken as the GuestHistoryID,
                    ' and any further matches are ignored.
                    lIndex = CInt(dtLocator.Rows(0).Item(0))


                    'if the guestid has not changed then exit
                    If lIndex = mGuestHistoryID Then
                        ' The matching record is already the one loaded, so nothing is reloaded.
                        Exit Sub
                    End If


                    mGuestHistoryID = lIndex

                    'retrive the GuestConvention data
                    mdtGuestHistory = Tables.GuestHistory("WHERE GuestHistoryID = " & mGuestHistoryID)

                    'populate the form variables with MDB data
                    PopulateForm()


                Case eFormMode.UPDATE_SOURCE_INSERT

                    'guest on enter not cause an update
                    If Trim(txtIncentive.Text) = "" Then
                        ' A blank code is neither checked nor marked as a change.
                        Exit Sub
                    End If

                    'Check to see if the mysql table GuestHistory's GuestIncentiveCode is unique
                    If (GuestIncentiveExists(txtIncentive.Text)) Then
                        ' The rejected code stays in the box and focus returns to it. The form is
                        ' not marked dirty.
                        MsgBox(m_sMsg_Incentive_Code & UCase(Trim(txtIncentive.Text)) & m_sMsg_is_already_in_use, MsgBoxStyle.Information, m_sMsg_Data_Error)
                        txtIncentive.Focus() 'reset the focus to the incentive code field
                        Exit Sub

                    End If

                    ' mCurrentTextIncentive advances only after the code passes the uniqueness
                    ' check. A rejected duplicate leaves it unchanged, so leaving the field again
                    ' re-checks the same text.
                    m_bDirty = True
                    mCurrentTextIncentive = txtIncentive.Text
                    UpdateSaveCancelButtons()
                    ' Others will be covered in the Click event of the controls.

                Case eFormMode.BROWSE_SOURCE_SELECTED

                    'guest on enter not cause an update
                    If Trim(txtIncentive.Text) = "" Then
                        Exit Sub
                    End If


                    'Check to see if the mysql table GuestHistory's GuestIncentiveCode is unique
                    If (GuestIncentiveExists(txtIncentive.Text)) Then
                        MsgBox(m_sMsg_Incentive_Code & UCase(Trim(txtIncentive.Text)) & m_sMsg_is_already_in_use, MsgBoxStyle.Information, "Data Entry Error")
                        txtIncentive.Focus() 'reset the focus to the incentive code field
                        Exit Sub

                    End If
                    m_bDirty = True
                    ' m_FormState is not changed here. UpdateSaveCancelButtons shows Save and
                    ' Cancel because the state is not BROWSE_NO_SOURCE_SELECTED.
                    UpdateSaveCancelButtons()
                    mCurrentTextIncentive = txtIncentive.Text
                Case eFormMode.UPDATE_SOURCE_SELECTED

                    'guest on enter not cause an update
                    If Trim(txtIncentive.Text) = "" Then
                        Exit Sub
                    End If


                    'Check to see if the mysql table GuestHistory's GuestIncentiveCode is unique
                    If GuestIncentiveExists(txtIncentive.Text) = True Then
                        MsgBox(m_sMsg_Incentive_Code & UCase(Trim(txtIncentive.Text)) & m_sMsg_is_already_in_use, MsgBoxStyle.Information, "Data Entry Error")
                        txtIncentive.Focus() 'reset the focus to the incentive code field
                        Exit Sub

                    End If

                    m_bDirty = True
                    mCurrentTextIncentive = txtIncentive.Text

                    UpdateSaveCancelButtons()

            End Select

        End If

    End Sub

    Private Function GuestIncentiveExists(ByVal strGuestIncentiveCode As String) As Boolean
        Dim strStoredProcedure As String
        Dim spParams() As SqlParameter
        Dim iTotal As Integer = 0
        ReDim spParams(1)

        strStoredProcedure = ""

        strStoredProcedure = "usp_VM_GetGuestIncentiveCodeCount"


        ' The code is sent exactly as typed, untrimmed.
        spParams(0) = New SqlParameter("@IncentiveCode", strGuestIncentiveCode)
        spParams(1) = New SqlParameter("@Total", iTotal)
        spParams(1).Direction = ParameterDirection.Output


        Globals.SQLServer.ExecSPReturnValue(strStoredProcedure, spParams)


        ' Any count above zero means some record already holds the code.
        If spParams(1).Value > 0 Then

            GuestIncentiveExists = True
        Else
            GuestIncentiveExists = False
        End If
    End Function

    Private Sub pbCalStart_Click(sender As System.Object, e As System.EventArgs) Handles pbCalStart.Click
        ' The clicked icon is remembered so Cal1_DateChanged knows which text box receives the
        ' picked date.
        _lastSelectedCalendarButton = sender
        Try

            'POSITION OUR CALENDAR RIGHT BELOW OUR TEXTBOX
            ' Placement is now solved with the CalendarPositionCalculator Class.
            Using calendarCalculator As CalendarPositionCalculator = New CalendarPositionCalculator(CType(sender, Control), Me.Cal1)
                Me.Cal1.Top = calendarCalculator.GetTop()
                Me.Cal1.Left = calendarCalculator.GetLeft()
            End Using

            ' A second click on the same icon hides the calendar again.
            Cal1.Visible = Not Cal1.Visible

            ' When I click on the calendar icon next to the date text box sometimes the calender
            ' gets buried under other controls.  This will make sure it is always brought to the front.
            If Cal1.Visible Then
                Cal1.BringToFront()
            End If

        Catch ex As Exception
            ' IT-7566: W/O a Date Translation file, this error traps the program
        End Try
    End Sub


    Private Sub pbCalEnd_Click(sender As System.Object, e As System.EventArgs) Handles pbCalEnd.Click
        _lastSelectedCalendarButton = sender
        Try
            ' Visibility flips before positioning here, unlike with the other two icons. The
            ' calendar ends up placed the same way either way.
            Cal1.Visible = Not Cal1.Visible

            'POSITION OUR CALENDAR RIGHT BELOW OUR LABEL POSITION
            ' Placement is now solved with the CalendarPositionCalculator Class.
            Using calendarCalculator As CalendarPositionCalculator = New CalendarPositionCalculator(CType(sender, Control), Me.Cal1)
                Me.Cal1.Top = calendarCalculator.GetTop()
                Me.Cal1.Left = calendarCalculator.GetLeft()
            End Using

            ' When I click on the calendar icon next to the date text box sometimes the calender
            ' gets buried under other controls.  This will make sure it is always brought to the front.
            If Cal1.Visible Then
                Cal1.BringToFront()
            End If

        Catch ex As Exception
            ' IT-7566: W/O a Date Translation file, this error traps the program
        End Try
    End Sub

    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox1.Click
        _lastSelectedCalendarButton = sender
        Try

            'POSITION OUR CALENDAR RIGHT BELOW OUR TEXTBOX
            ' Placement is now solved with the CalendarPositionCalculator Class.
            Using calendarCalculator As CalendarPositionCalculator = New CalendarPositionCalculator(CType(sender, Control), Me.Cal1)
                Me.Cal1.Top = calendarCalculator.GetTop()
                Me.Cal1.Left = calendarCalculator.GetLeft()
            End Using

            Cal1.Visible = Not Cal1.Visible

            ' When I click on the calendar icon next to the date text box sometimes the calender
            ' gets buried under other controls.  This will make sure it is always brought to the front.
            If Cal1.Visible Then
                Cal1.BringToFront()
            End If

        Catch ex As Exception
            ' IT-7566: W/O a Date Translation file, this error traps the program
        End Try
    End Sub


    ''' <summary>
    ''' Filling the text boxes from code raises no KeyUp, so a picked date does not mark the form
    ''' dirty or show Save and Cancel.
    ''' </summary>
    Private Sub Cal1_DateChanged(sender As Object, e As DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            ' This is always True, so each test below reduces to whether the remembered button is
            ' that icon. The effective date uses the current culture's short date format, while
            ' the birthday uses VM_Date's dtShortFormat.
            Dim calendarButtonFound As Boolean = True

            ' Now that we know which calendar button was selected before
            ' the Calendar Icon was clicked, we can now set the correct text box.
            ' Set The appropriate Text Box from the calendar last selected date.
            If calendarButtonFound = _lastSelectedCalendarButton.Equals(pbCalStart) Then
                ' Effective 
                txtEffectiveDate.Text = e.Start.ToShortDateString()

            ElseIf calendarButtonFound = _lastSelectedCalendarButton.Equals(pbCalEnd) Then
                ' bday   
                txtBday.Text = Format(e.Start, VM_Date.VM_DateInfo.dtShortFormat)

            ElseIf calendarButtonFound = _lastSelectedCalendarButton.Equals(PictureBox1) Then
                ' Credit Card Expiration   
                txtExpiration.Clear()
                ' Month is not zero-padded and the year keeps only its last two digits: March 2025
                ' gives "325", December 2025 gives "1225".
                txtExpiration.Text = e.Start.Month.ToString + e.Start.Year.ToString.Substring(2)

            End If


        Catch ex As Exception
            ' Exit Sub inside Catch still runs the Finally block, so the calendar is hidden even
            ' when setting a text box fails.
            Exit Sub
        Finally
            ' Common Tasks to perform after a date has been selected from the calendar.
            ' Keep the Calendar Component FINALLY block as simple as possible for easy read.
            ' Hide the calendar control after it's use.
            Cal1.Visible = False   'Close when choice is made

        End Try

    End Sub

    Private Sub cboMailing1_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboMailing1.SelectionChangeCommitted

        ' Changes raised before FormLoaded is set are ignored.
        If Not FormLoaded Then Exit Sub
        ' Picking -1 (no list) neither marks the form dirty nor runs the duplicate check.
        If cboMailing1.SelectedValue <> -1 Then

            ' Dirty is set before the duplicate check, so a rejected duplicate still leaves Save
            ' and Cancel showing.
            m_bDirty = True
            UpdateSaveCancelButtons()

            If cboMailing1.SelectedValue = cboMailing2.SelectedValue Or cboMailing1.SelectedValue = cboMailing3.SelectedValue Or cboMailing1.SelectedValue = cboMailing4.SelectedValue Then
                MsgBox(m_sMsg_Guest_is_already_on_this_mailing_list)
                ' Setting SelectedValue from code does not raise SelectionChangeCommitted, so this
                ' reset does not re-enter the handler.
                cboMailing1.SelectedValue = -1
            End If


        End If


    End Sub

    Private Sub cboMailing2_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboMailing2.SelectionChangeCommitted
        If Not FormLoaded Then Exit Sub


        If cboMailing2.SelectedValue <> -1 Then

            m_bDirty = True
            UpdateSaveCancelButtons()

            If cboMailing2.SelectedValue = cboMailing1.SelectedValue _
            Or cboMailing2.SelectedValue = cboMailing3.SelectedValue _
            Or cboMailing2.SelectedValue = cboMailing4.SelectedValue Then
                MsgBox(m_sMsg_Guest_is_already_on_this_mailing_list)
                cboMailing2.SelectedValue = -1
            End If

        End If

    End Sub

    Private Sub cboMailing3_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboMailing3.SelectionChangeCommitted
        If Not FormLoaded Then Exit Sub

        If cboMailing3.SelectedValue <> -1 Then
            m_bDirty = True
            UpdateSaveCancelButtons()

            If cboMailing3.SelectedValue = cboMailing2.SelectedValue Or cboMailing3.SelectedValue = cboMailing4.SelectedValue Or cboMailing3.SelectedValue = cboMailing1.SelectedValue Then
                MsgBox(m_sMsg_Guest_is_already_on_this_mailing_list)
                cboMailing3.SelectedValue = -1
            End If


        End If

    End Sub

    Private Sub cboMailing4_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboMailing4.SelectionChangeCommitted
        If Not FormLoaded Then Exit Sub

        If cboMailing4.SelectedValue <> -1 Then

            m_bDirty = True
            UpdateSaveCancelButtons()

            If cboMailing4.SelectedValue = cboMailing2.SelectedValue Or cboMailing4.SelectedValue = cboMailing3.SelectedValue Or cboMailing4.SelectedValue = cboMailing1.SelectedValue Then
                MsgBox(m_sMsg_Guest_is_already_on_this_mailing_list)
                cboMailing4.SelectedValue = -1
            End If

        End If

    End Sub

    ''' <summary>
    ''' Activated and Enter set m_bFormHasFocus. Deactivate, Leave and FormClosing clear it.
    ''' </summary>
    Private Sub frmSAMGuestP_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        m_bFormHasFocus = True

    End Sub

    Private Sub frmSAMGuestP_Closing(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSAMGuestP_Deactivate(sender As System.Object, e As System.EventArgs) Handles Me.Deactivate
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSAMGuestP_Enter(sender As System.Object, e As System.EventArgs) Handles Me.Enter
        m_bFormHasFocus = True
    End Sub

    Private Sub frmSAMGuestP_Leave(sender As System.Object, e As System.EventArgs) Handles Me.Leave
        m_bFormHasFocus = False
    End Sub

    Private Sub cboReason4Stay_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboReason4Stay.SelectionChangeCommitted
        m_bDirty = True
        UpdateSaveCancelButtons()
    End Sub

    Private Sub cboReferral_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboReferral.SelectionChangeCommitted
        m_bDirty = True
        UpdateSaveCancelButtons()
    End Sub

    Private Sub cboSource_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboSource.SelectionChangeCommitted
        m_bDirty = True
        UpdateSaveCancelButtons()
    End Sub

    Private Sub cboMarketSegment_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboMarketSegment.SelectionChangeCommitted
        m_bDirty = True
        UpdateSaveCancelButtons()
    End Sub

    Private Sub cboTaxStatus_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboTaxStatus.SelectionChangeCommitted
        m_bDirty = True
        UpdateSaveCancelButtons()
    End Sub

    Private Sub cboDiscount_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs)
        m_bDirty = True
        UpdateSaveCancelButtons()
    End Sub


    Private Sub cboRateType_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs)
        m_bDirty = True
        UpdateSaveCancelButtons()
    End Sub

    Private Sub cboRoomType_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs)
        m_bDirty = True
        UpdateSaveCancelButtons()
    End Sub

    Private Sub cboCountry_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboCountry.SelectionChangeCommitted
        m_bDirty = True
        UpdateSaveCancelButtons()

    End Sub

    ''' <summary>
    ''' The key up event of this control was handled because a user is
    ''' pasting text into this control, and the user is deleting text 
    ''' from this control.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtIncentive_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtIncentive.KeyUp
        ' In the browse states, typing here does not mark the form dirty; the Leave handler
        ' decides what the code means there.
        If (m_FormState = eFormMode.UPDATE_SOURCE_INSERT) Or (m_FormState = eFormMode.UPDATE_SOURCE_SELECTED) Then
            If IsModKey(e) Then
                m_bDirty = True
                UpdateSaveCancelButtons()
            End If
        End If
    End Sub

    Private Sub txtComments_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtComments.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtExpiration_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtExpiration.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtAccountNumber_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAccountNumber.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtEmail_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtEmail.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtFaxExt_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFaxExt.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtPhoneExt_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPhoneExt.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtZip_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtZip.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtCity_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCity.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtAddr2_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAddr2.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtAddr1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAddr1.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If

    End Sub

    Private Sub txtBday_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBday.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtEffectiveDate_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtEffectiveDate.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtGuestLName_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtGuestLName.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtGuestFName_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtGuestFName.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtDriversLicense_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDriversLicense.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If


    End Sub

    Private Sub txtDriversLicenseState_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDriversLicenseState.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtFranchiseNumber_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFranchiseNumber.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    ' Check to see if the key was one of the following keys before 
    ' setting the m_bDirty flag.
    Private Function IsModKey(ByVal e As KeyEventArgs) As Boolean
        ' Default to No
        Dim isMod As Boolean = False
        ' KeyValue is the key code, not the typed character, and ChrW turns that code into a
        ' character for these tests. A gives 65 ("A") and Space gives 32 (whitespace). Shift (16)
        ' and Ctrl (17) map to control characters and are not counted.
        If Char.IsLetterOrDigit(ChrW(e.KeyValue)) Then
            isMod = True
        ElseIf Char.IsPunctuation(ChrW(e.KeyValue)) Then
            isMod = True
        ElseIf Char.IsWhiteSpace(ChrW(e.KeyValue)) Then
            isMod = True
        ElseIf Char.IsSymbol(ChrW(e.KeyValue)) Then
            isMod = True
        ElseIf e.KeyCode = Keys.Back Then
            isMod = True
        ElseIf e.KeyCode = Keys.Delete Then
            isMod = True
        End If

        Return isMod
    End Function

    Private Sub UpdateSaveCancelButtons()
        ' Visibility depends only on m_FormState, not on m_bDirty. The buttons are hidden only in
        ' BROWSE_NO_SOURCE_SELECTED.
        If m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED Then
            'disable the Save and Cancel buttons
            If pbSave.Enabled = True Then
                pbSave.Enabled = False
                pbSave.Visible = False
            End If
            If pbCancel.Enabled = True Then
                pbCancel.Enabled = False
                pbCancel.Visible = False
            End If
            ' The GDPR buttons follow the same mode rule but are set every time, regardless of
            ' their current state.
            btnGDPRDelete.Visible = False
            btnGDPRExport.Visible = False
        Else
            'Insert or update mode
            'enable the Save and Cancel buttons
            If pbSave.Enabled = False Then
                pbSave.Enabled = True
                pbSave.Visible = True
            End If
            If pbCancel.Enabled = False Then
                pbCancel.Enabled = True
                pbCancel.Visible = True
            End If
            btnGDPRDelete.Visible = True
            btnGDPRExport.Visible = True
        End If
    End Sub

End Class
