' Dialog for choosing what to print: the selected XML file, or one or two error logs for the
' device code in Device, with a from/to date range for the logs. The caller sets Device before the
' form loads, because Load builds the report list from it. After an OK result, the caller reads
' ReportType, StartDate and EndDate. One calendar control serves both date fields, and its Top
' position records which text box it fills. Option Compare Text makes the Select Case on the
' device code case-insensitive.
Option Compare Text

Public Class frmPrintXMLError

    Public Enum eReportType
        RAWXML
        ERRORLOG
        WARNINGLOG
    End Enum

    ''' <summary>
    ''' Public texts that Load reads when filling the combo box, so values assigned before the form
    ''' loads are the ones shown.
    ''' </summary>
    Public m_sMsg_Invalid_Date_Range As String = "Invalid Date Range."
    Public m_sMsg_Selected_XML_File As String = "Selected XML File"

    Public m_sMsg_BW_Errors_Only_Log As String = "CRS Errors Only Log"
    Public m_sMsg_BW_Error_Warning_Log As String = "CRS Error/Warning Log"

    Public m_sMsg_Expedia_Errors_Only_Log As String = "Expedia Errors Only Log"
    Public m_sMsg_Expedia_Error_Warning_Log As String = "Expedia Error/Warning Log"

    Public m_sMsg_SynXis_Error_Log As String = "SynXis Error Log"
    Public m_sMsg_TravelClick_Error_Log As String = "TravelClick Error Log"
    Public m_sMsg_GenaRes_Error_Log As String = "GenaRes Error Log"
    Public m_sMsg_InnLink_Error_Log As String = "InnLink Error Log"
    Public m_sMsg_SiteMinder_Error_Log As String = "SiteMinder Error Log"
    Public m_sMsg_EZ_Yield_Error_Log As String = "EZ_Yield Error Log"
    Public m_sMsg_Pegasus_Error_Log As String = "Pegasus Error Log"
    Public m_sMsg_Make_Res_Error_Log As String = "Cubilis Error Log"
    Public m_sMsg_InnPoints_Error_Log As String = "ReservIT Error Log"
    Public m_sMsg_BelroVan_Error_Log As String = "BelroVan Error Log"

    ''' <summary>
    ''' Stays False during Load so that setting cboReport.SelectedIndex there does not run the
    ''' selection handler.
    ''' </summary>
    Private m_bLoaded As Boolean
    Private m_Report As eReportType
    Private m_StartDate As Date
    Private m_EndDate As Date
    ''' <summary>
    ''' The default code lists the errors-only and error/warning entries.
    ''' </summary>
    Private m_Device As String = "CR2"

    Public Property Device() As String
        Get
            Return m_Device
        End Get
        Set(value As String)
            m_Device = value
        End Set
    End Property

    ''' <summary>
    ''' Load resets this to ERRORLOG, so a value set before showing the form does not survive.
    ''' </summary>
    Public Property ReportType() As eReportType
        Get
            Return m_Report
        End Get
        Set(ByVal ReportIn As eReportType)
            m_Report = ReportIn
        End Set
    End Property

    ''' <summary>
    ''' Assigned only when Print succeeds with a log report; for the raw XML choice it keeps its
    ''' earlier value.
    ''' </summary>
    Public ReadOnly Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
    End Property

    Public ReadOnly Property EndDate() As Date
        Get
            Return m_EndDate
        End Get
    End Property


    ''' <summary>
    ''' Top 110 is the marker that Cal1_DateChanged uses to send the picked date to txtFrom.
    ''' </summary>
    Private Sub pbFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbFrom.Click
        Cal1.Top = 110
        Cal1.Left = 136

        ' Toggles, so a second click hides the calendar. If the calendar is open for the To field,
        ' clicking here moves it and hides it instead of switching it over.
        Cal1.Visible = Not (Cal1.Visible)
        Cal1.Enabled = Not (Cal1.Enabled)

        If Cal1.Visible Then
            Cal1.BringToFront()
            ' Opens on the date already typed, otherwise on the accounting date.
            If IsDate(Trim(txtFrom.Text)) Then
                Cal1.SetDate(CDate(Trim(txtFrom.Text)))
            Else
                Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Routes the date by the calendar's Top: 110 fills txtFrom and 144 fills txtTo. Any other
    ''' position fills nothing, but the calendar is still hidden.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Select Case Cal1.Top
            Case 110
                txtFrom.Text = e.Start.ToShortDateString
            Case 144
                txtTo.Text = e.Start.ToShortDateString
        End Select
        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Close()
    End Sub

    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        ' Only indices 1 and 2 are log reports that need dates; index 0, the raw XML file, closes
        ' without checking them.
        If cboReport.SelectedIndex = 1 OrElse cboReport.SelectedIndex = 2 Then
            If IsDate(Trim(txtFrom.Text)) AndAlso IsDate(Trim(txtTo.Text)) Then
                m_StartDate = CDate(Trim(txtFrom.Text))
                m_EndDate = CDate(Trim(txtTo.Text))
            Else
                ' Exits with the dialog still open so the user can correct the dates.
                MsgBox(m_sMsg_Invalid_Date_Range)
                Exit Sub
            End If
        End If

        ' The OK result tells the caller that the properties hold a valid choice.
        Me.DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Hover effect: the _B image on enter, the _G image on leave.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub frmPrintXMLError_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bLoaded = False

        ' Both dates start on the accounting date, giving a one-day range.
        txtFrom.Text = BelroVan.Business.Utility.AccountingTimeStamp().ToShortDateString
        txtTo.Text = txtFrom.Text

        If BelroVan.Business.Globals.VM_TW.IsLormeRel Then
            ' Changes the text only if it contains "B/W"; the default texts already say CRS.
            m_sMsg_BW_Errors_Only_Log = m_sMsg_BW_Errors_Only_Log.Replace("B/W", "CRS")
            m_sMsg_BW_Error_Warning_Log = m_sMsg_BW_Error_Warning_Log.Replace("B/W", "CRS")
        End If

        ' Index 0 is always the raw XML entry. The device adds one or two log entries after it, so
        ' devices with a single log never offer index 2 (WARNINGLOG).
        cboReport.Items.Clear()
        cboReport.Items.Add(m_sMsg_Selected_XML_File)

        Select Case m_Device
            Case "CR2"
                cboReport.Items.Add(m_sMsg_BW_Errors_Only_Log)
                cboReport.Items.Add(m_sMsg_BW_Error_Warning_Log)

            Case "CRE"
                cboReport.Items.Add(m_sMsg_Expedia_Errors_Only_Log)
                cboReport.Items.Add(m_sMsg_Expedia_Error_Warning_Log)

            Case "CRY"
                cboReport.Items.Add(m_sMsg_SynXis_Error_Log)

            Case "CRT"
                cboReport.Items.Add(m_sMsg_TravelClick_Error_Log)

            Case "CRG"
                cboReport.Items.Add(m_sMsg_GenaRes_Error_Log)

            Case "CRI"
                cboReport.Items.Add(m_sMsg_InnLink_Error_Log)

            Case "CRS"
                cboReport.Items.Add(m_sMsg_SiteMinder_Error_Log)

            Case "CRZ"
                cboReport.Items.Add(m_sMsg_EZ_Yield_Error_Log)

            Case "CRP"
                cboReport.Items.Add(m_sMsg_Pegasus_Error_Log)

            Case "CRM"
                cboReport.Items.Add(m_sMsg_Make_Res_Error_Log)

            Case "CRN"
                cboReport.Items.Add(m_sMsg_InnPoints_Error_Log)

            Case "CRV"
                cboReport.Items.Add(m_sMsg_BelroVan_Error_Log)

        End Select

        ' m_bLoaded is still False here, so the handler does not run, and the report type and date
        ' controls are set directly.
        cboReport.SelectedIndex = 1
        m_Report = eReportType.ERRORLOG
        EnableDates(True)
        m_bLoaded = True
    End Sub

    Private Sub pbTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbTo.Click
        ' Top 144 marks the calendar as belonging to the To field.
        Cal1.Top = 144
        Cal1.Left = 136

        Cal1.Visible = Not (Cal1.Visible)
        Cal1.Enabled = Not (Cal1.Enabled)

        If Cal1.Visible Then
            Cal1.BringToFront()
            If IsDate(Trim(txtTo.Text)) Then
                Cal1.SetDate(CDate(Trim(txtTo.Text)))
            Else
                Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp())
            End If
            Cal1.BringToFront()
        End If
    End Sub

    Private Sub cboReport_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReport.SelectedIndexChanged

        ' Skips the changes Load makes while it sets up the list.
        If Not (m_bLoaded) Then
            Exit Sub
        End If

        ' Maps the list position to the report type: 0 is raw XML without dates, 1 is the error
        ' log, 2 is the warning log; the last two use dates.
        If cboReport.SelectedIndex = 0 Then
            m_Report = eReportType.RAWXML
            EnableDates(False)
            Exit Sub
        End If

        If cboReport.SelectedIndex = 1 Then
            m_Report = eReportType.ERRORLOG
            EnableDates(True)
            Exit Sub
        End If

        If cboReport.SelectedIndex = 2 Then
            m_Report = eReportType.WARNINGLOG
            EnableDates(True)
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides, and enables or disables, both date fields with their labels and picker
    ''' buttons together.
    ''' </summary>
    Private Sub EnableDates(ByVal bEnable As Boolean)
        lblFrom.Visible = bEnable
        lblTo.Visible = bEnable

        txtFrom.Visible = bEnable
        txtFrom.Enabled = bEnable

        txtTo.Visible = bEnable
        txtTo.Enabled = bEnable

        pbFrom.Visible = bEnable
        pbFrom.Enabled = bEnable

        pbTo.Visible = bEnable
        pbTo.Enabled = bEnable
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Translation runs after InitializeComponent, which creates the controls it works on.
        BelroVan.Business.Globals.Translate.TranslateForm(Me)
    End Sub

End Class
