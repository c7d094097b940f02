' Collects a date range, a search-by field, a promo letter type and a delivery channel, then
' passes them to a RegCardConfirmLetter object that prints the letters, emails them, or does both.
' On load the letter-type combo is filled from FormText rows filtered to FORM = 'PROMO', and the
' search-by combo is set to its first entry. Both date buttons share one MonthCalendar, and
' m_bBeginDateMode records which text box the next single-day pick fills. Print checks both dates,
' creates the business object only when needed, runs the chosen channel, and then closes the
' object and the form.
Option Compare Text
Option Strict On
Option Explicit On 

Imports BelroVan.Business

Partial Public Class frmFroPromoLtr
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Used by the print handler as the message text, with m_sMsg_Missing_Data as the caption, when
    ''' either date box fails IsDate.
    ''' </summary>
    Public m_sMsg_Please_enter_valid_date_t As String = "Please enter valid date to print"
    Public m_sMsg_Missing_Data As String = "Missing Data"

    ''' <summary>
    ''' Created on the first Print click, then closed and set to Nothing before the form closes, so
    ''' it never outlives one print run.
    ''' </summary>
    Private m_RegCard As RegCardConfirmLetter
    Private m_bLoading As Boolean
    ''' <summary>
    ''' True when the calendar was opened from the start-date button and False from the end-date
    ''' button; it only affects single-day picks.
    ''' </summary>
    Private m_bBeginDateMode As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Globals.Translate.TranslateForm(Me)

    End Sub

    Private Sub frmFroPromoLtr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadCombo()
        ' Index 0 is the entry the print handler maps to ArrivalDate; the change event also copies
        ' its text into the label.
        cboSearchBy_Promo.SelectedIndex = 0
        ' Defaults the email subject to the hotel name; the user may edit it before an email run.
        txtSubject.Text = Utility.GetHotelName()
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel_Promo.Click
        Me.Close()
    End Sub

    Private Sub LoadCombo()
        Dim arrTmp As ArrayList

        arrTmp = Utility.BuildComboArray("FormText", "Description", "FormTextID", "", "", "FORM = 'PROMO'", "Description", True)
        ' If no rows come back the combo has no data source, so SelectedValue is Nothing and CInt
        ' turns it into 0 when printing.
        If arrTmp.Count > 0 Then
            With Me.cboLetterType
                .DataSource = arrTmp
                .DisplayMember = "Description"
                ' Each array item must expose ID and Description properties; the ID is what Print
                ' sends as the letter type.
                .ValueMember = "ID"
                AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
            End With
        End If
    End Sub

    Private Sub pbDayOf_Promo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDayOf_Promo.Click
        Cal1_Promo.Top = 175
        Cal1_Promo.Left = 165

        ' The open state is toggled and shared by both buttons, so clicking the other date button
        ' while the calendar is open hides it rather than switching which date it sets.
        Cal1_Promo.Visible = Not Cal1_Promo.Visible
        Cal1_Promo.Enabled = Not Cal1_Promo.Enabled

        If Cal1_Promo.Visible Then
            Cal1_Promo.BringToFront()
            m_bBeginDateMode = True
            ' Seeds the calendar with the box's current date when it parses, otherwise with the
            ' accounting date.
            If IsDate(Trim(txtDayOf_Promo.Text)) Then
                Cal1_Promo.SetDate(CDate(Trim(txtDayOf_Promo.Text)))
            Else
                Cal1_Promo.SetDate(Utility.AccountingTimeStamp())
            End If
            Cal1_Promo.BringToFront()
        End If
    End Sub

    Private Sub pbDayOfEnd_Promo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDayOfEnd_Promo.Click
        Cal1_Promo.Top = 175
        Cal1_Promo.Left = 190

        Cal1_Promo.Visible = Not Cal1_Promo.Visible
        Cal1_Promo.Enabled = Not Cal1_Promo.Enabled

        If Cal1_Promo.Visible Then
            Cal1_Promo.BringToFront()
            ' False sends single-day picks to the end-date box.
            m_bBeginDateMode = False
            If IsDate(Trim(txtDayOfEnd_Promo.Text)) Then
                Cal1_Promo.SetDate(CDate(Trim(txtDayOfEnd_Promo.Text)))
            Else
                Cal1_Promo.SetDate(Utility.AccountingTimeStamp())
            End If
            Cal1_Promo.BringToFront()
        End If
    End Sub

    Private Sub cboSearchBy_Promo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSearchBy_Promo.SelectedIndexChanged
        '...show the selected text in the lable
        lblSearchBy_Promo.Text = Trim(cboSearchBy_Promo.Text)
    End Sub

    Private Sub Cal1_Promo_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1_Promo.DateSelected
        ' A dragged multi-day range fills both boxes whatever the mode.
        If e.Start <> e.End Then
            '...load start date
            txtDayOf_Promo.Text = CStr(e.Start)
            '...load end date
            txtDayOfEnd_Promo.Text = CStr(e.End)
        ElseIf m_bBeginDateMode = True Then
            txtDayOf_Promo.Text = CStr(e.Start)
            ' auto change end date if it is earlier than start date
            If Not IsDate(txtDayOfEnd_Promo.Text) OrElse CDate(txtDayOfEnd_Promo.Text) < e.Start Then
                txtDayOfEnd_Promo.Text = CStr(e.Start)
            End If
        Else
            txtDayOfEnd_Promo.Text = CStr(e.Start)
            ' Likewise the start date is lowered to the new end when it is blank, not a date or
            ' later, so start never exceeds end.
            If Not IsDate(txtDayOf_Promo.Text) OrElse CDate(txtDayOf_Promo.Text) > e.Start Then
                txtDayOf_Promo.Text = CStr(e.Start)
            End If
        End If
        '...turn off the monthcalendar
        Cal1_Promo.Visible = False
        Cal1_Promo.Enabled = False
        ' Hides the calendar after every pick, so the user reopens it from a button for the other
        ' date.
        Cal1_Promo.SendToBack()
    End Sub

    ''' <summary>
    ''' Only an empty end box is filled; an end date that is earlier than the start is left as
    ''' typed.
    ''' </summary>
    Private Sub txtDayOf_Promo_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDayOf_Promo.Validated
        '...If arrival date (beginning date) is entered (lost focus) but not the departuar (Ending date), put the beginning date to ending date.  Usually, both the same date.
        If txtDayOfEnd_Promo.Text = "" Then txtDayOfEnd_Promo.Text = txtDayOf_Promo.Text
    End Sub

    Private Sub pbPrint_Promo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint_Promo.Click
        Dim searchByOption As RegCardConfirmLetter.SearchByOption

        '...make sure the dates are entered in dates format
        If Not IsDate(txtDayOf_Promo.Text) Then
            MsgBox(m_sMsg_Please_enter_valid_date_t, MsgBoxStyle.Information, m_sMsg_Missing_Data)
            txtDayOf_Promo.Focus()
            Exit Sub
        End If
        If Not IsDate(txtDayOfEnd_Promo.Text) Then
            MsgBox(m_sMsg_Please_enter_valid_date_t, MsgBoxStyle.Information, m_sMsg_Missing_Data)
            txtDayOfEnd_Promo.Focus()
            Exit Sub
        End If
        '...create the registration card object
        If m_RegCard Is Nothing Then m_RegCard = New RegCardConfirmLetter

        '...Declare the SearchByOption
        Select Case cboSearchBy_Promo.SelectedIndex
            ' Indexes 0 to 2 depend on the designer's item order in the search-by combo; any other
            ' index, including -1, falls back to ArrivalDate.
            Case 0
                searchByOption = RegCardConfirmLetter.SearchByOption.ArrivalDate
            Case 1
                searchByOption = RegCardConfirmLetter.SearchByOption.DateMade
            Case 2
                searchByOption = RegCardConfirmLetter.SearchByOption.DepartureDate
            Case Else
                searchByOption = RegCardConfirmLetter.SearchByOption.ArrivalDate
        End Select

        If IsDate(txtDayOf_Promo.Text) AndAlso IsDate(txtDayOfEnd_Promo.Text) Then
            Cursor.Current = Cursors.WaitCursor
            Me.Refresh()
            ' Runs the case for the first checked radio button; if none is checked, nothing is
            ' sent, but the object and form still close below.
            Select Case True
                Case rdoMail.Checked ' mail only
                    '...and we print the consolidated letters
                    m_RegCard.PrintLetter_Promo(CDate(Me.txtDayOf_Promo.Text), CDate(Me.txtDayOfEnd_Promo.Text),
                                                CInt(Me.cboLetterType.SelectedValue), searchByOption, 0)
                Case rdoEmail.Checked ' email only
                    m_RegCard.BatchProcess_EmailPromo(CDate(Me.txtDayOf_Promo.Text), CDate(Me.txtDayOfEnd_Promo.Text),
                                                         CInt(Me.cboLetterType.SelectedValue),
                                                         searchByOption, 1, Me.txtSubject.Text, False)
                ' Mail and email both run with the same dates, letter type and search option, the
                ' mail pass first.
                Case rdoMailEmail.Checked ' Mail then Email
                    '...and we print the consolidated letters
                    m_RegCard.PrintLetter_Promo(CDate(Me.txtDayOf_Promo.Text), CDate(Me.txtDayOfEnd_Promo.Text),
                                                CInt(Me.cboLetterType.SelectedValue), searchByOption, 0)
                    Cursor.Current = Cursors.WaitCursor
                    Me.Refresh()
                    m_RegCard.BatchProcess_EmailPromo(CDate(Me.txtDayOf_Promo.Text), CDate(Me.txtDayOfEnd_Promo.Text),
                                                         CInt(Me.cboLetterType.SelectedValue),
                                                         searchByOption, 1, Me.txtSubject.Text, False)
            End Select
        End If

        Cursor.Current = Cursors.Default
        ' Reached after every channel, so a successful Print always ends the form; a failed date
        ' check returns earlier and keeps the form open.
        m_RegCard.Close()
        m_RegCard = Nothing
        Me.Close()
    End Sub

    Private Sub pbCancel_Promo_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel_Promo.MouseEnter
        ' Hovering shows the _B image and leaving restores the _G image, both from the translated
        ' frmSAM_pics set.
        pbCancel_Promo.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_Promo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel_Promo.MouseLeave
        pbCancel_Promo.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbPrint_Promo_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint_Promo.MouseEnter
        ' Print uses the same hover pair of images as Cancel.
        pbPrint_Promo.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_Promo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint_Promo.MouseLeave
        pbPrint_Promo.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

End Class
