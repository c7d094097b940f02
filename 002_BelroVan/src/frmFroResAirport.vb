' Edits the pickup and drop-off flight details for one reservation sub-folio. On load it reads the
' airport schedule rows for the sub-folio id set through ResSubFolioID. Rows with IsPickUp -1 fill
' the _pu boxes and rows with 0 fill the _do boxes. Save deletes every loaded row, rebuilds up to
' two rows from the boxes, writes the table through Business.Globals.Tables.Update, then accepts
' changes. ResSubFolioID must be set before the form is shown, because OnLoad builds its filter
' from miSubFolioID.
Option Compare Text

Public Class frmFroResAirport

    ''' <summary>
    ''' ValidateTime throws the first two texts as exception messages, and the Load handler uses the
    ''' third as the window caption.
    ''' </summary>
    Public m_sMsg_0xcfe4a749_Invalid_Hour_format As String = "Invalid Hour format."
    Public m_sMsg_0x1a72b202_Invalid_Min_format As String = "Invalid Min format."
    Public m_sMsg_0x2bb5b6c4_Airport_Schedule As String = "Airport Schedule"

    Private mdtAirport As DataTable
    ''' <summary>
    ''' Zero means no sub-folio. OnLoad then filters on 0, and UpdateTable saves nothing.
    ''' </summary>
    Private miSubFolioID As Integer = 0

    ''' <summary>
    ''' Only used to prefill an empty pickup date box when it gets focus.
    ''' </summary>
    Private mArrivalDate As Date
    Property ArrivalDate() As Date
        Get

        End Get
        Set(ByVal value As Date)
            mArrivalDate = value
        End Set
    End Property

    ''' <summary>
    ''' Only used to prefill an empty drop-off date box when it gets focus.
    ''' </summary>
    Private mDepartureDate As Date
    Property DepartureDate() As Date
        Get

        End Get
        Set(ByVal value As Date)
            mDepartureDate = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the id used both in the load filter and in every row written on save.
    ''' </summary>
    Property ResSubFolioID() As Integer
        Get

        End Get
        Set(ByVal value As Integer)
            miSubFolioID = value
        End Set
    End Property

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Business.Globals.Translate.TranslateForm(Me)

    End Sub

    ''' <summary>
    ''' The four hover handlers swap the button picture: the plain image while the pointer is over
    ''' it, the _G image after it leaves.
    ''' </summary>
    Private Sub pbSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox")
    End Sub
    Private Sub pbSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
    End Sub
    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

    ''' <summary>
    ''' The base call comes first so the Load handler sets the caption. The id is an Integer, so
    ''' only digits are concatenated into the WHERE text. A failure is shown and leaves mdtAirport
    ''' unset, and a later save would then fail.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        Try
            mdtAirport = Business.Globals.Tables.AirportSchedule("WHERE ResSubFolioID = " & miSubFolioID)
            PopulateTextBox()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub PopulateTextBox()
        Try
            ' An empty masked box still reports its ':' literal, so its trimmed text has length 1.
            ' The save and leave code treats that length as an empty time.
            txtTime_pu.Mask = "##:## ??"
            txtTime_do.Mask = "##:## ??"

            ' The masks are applied before this exit, so they hold even when no rows exist.
            If mdtAirport.Rows.Count = 0 Then Exit Sub

            txtAirport_pu.Text = ""
            txtAirline_pu.Text = ""
            txtFlight_pu.Text = ""
            txtDate_pu.Text = ""
            txtTime_pu.Text = ""

            txtAirport_do.Text = ""
            txtAirline_do.Text = ""
            txtFlight_do.Text = ""
            txtDate_do.Text = ""
            txtTime_do.Text = ""

            ' A later row of the same kind overwrites an earlier one. IsPickUp values other than
            ' -1 and 0 are ignored.
            For i As Integer = 0 To mdtAirport.Rows.Count - 1
                Select Case CInt(mdtAirport.Rows(i).Item("IsPickUp"))
                    Case -1
                        txtAirport_pu.Text = CStr(mdtAirport.Rows(i).Item("Airport"))
                        txtAirline_pu.Text = CStr(mdtAirport.Rows(i).Item("Airline"))
                        txtFlight_pu.Text = CStr(mdtAirport.Rows(i).Item("FlightNo"))
                        ' The IsDate guards turn DBNull or unreadable values into blank boxes
                        ' instead of throwing. A 14:05 time becomes "02:05 PM", which fits the
                        ' mask.
                        If IsDate(mdtAirport.Rows(i).Item("FlightDate")) Then
                            txtDate_pu.Text = CDate(mdtAirport.Rows(i).Item("FlightDate")).ToShortDateString
                        Else
                            txtDate_pu.Text = ""
                        End If
                        If IsDate(mdtAirport.Rows(i).Item("FlightTime")) Then
                            txtTime_pu.Text = CDate(mdtAirport.Rows(i).Item("FlightTime")).ToString("hh:mm tt")
                        Else
                            txtTime_pu.Text = ""
                        End If
                    Case 0
                        txtAirport_do.Text = CStr(mdtAirport.Rows(i).Item("Airport"))
                        txtAirline_do.Text = CStr(mdtAirport.Rows(i).Item("Airline"))
                        txtFlight_do.Text = CStr(mdtAirport.Rows(i).Item("FlightNo"))
                        If IsDate(mdtAirport.Rows(i).Item("FlightDate")) Then
                            txtDate_do.Text = CDate(mdtAirport.Rows(i).Item("FlightDate")).ToShortDateString
                        Else
                            txtDate_do.Text = ""
                        End If
                        If IsDate(mdtAirport.Rows(i).Item("FlightTime")) Then
                            txtTime_do.Text = CDate(mdtAirport.Rows(i).Item("FlightTime")).ToString("hh:mm tt")
                        Else
                            txtTime_do.Text = ""
                        End If
                    Case Else

                End Select
            Next i
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Saves by replacing rather than editing. Every row is deleted, then fresh rows are added for
    ''' whichever sides have data.
    ''' </summary>
    Private Sub UpdateTable()
        Dim MyNewRow As DataRow
        Try
            ' With no id nothing is written, yet pbSave_Click still closes the form.
            If miSubFolioID = 0 Then Exit Sub

            ' Select() returns an array, so deleting inside the loop does not disturb the
            ' iteration. The deleted rows become deletes when Update runs.
            For Each MyNewRow In mdtAirport.Select()
                MyNewRow.Delete()
            Next

            ' A pickup row is written if any field has content. The time counts as filled when its
            ' trimmed text is more than the bare ':'.
            If (txtAirport_pu.Text <> "" Or txtAirline_pu.Text <> "" Or txtFlight_pu.Text <> "" Or txtDate_pu.Text <> "" Or txtTime_pu.Text.Trim.Length <> 1) Then

                MyNewRow = mdtAirport.NewRow
                MyNewRow.Item("ResSubFolioID") = miSubFolioID
                MyNewRow.Item("Airport") = txtAirport_pu.Text
                MyNewRow.Item("IsPickUp") = -1
                MyNewRow.Item("Airline") = txtAirline_pu.Text
                MyNewRow.Item("FlightNo") = txtFlight_pu.Text
                ' Text that is not a date is stored as null instead of failing the save.
                If IsDate(txtDate_pu.Text) Then
                    MyNewRow.Item("FlightDate") = CDate(txtDate_pu.Text)
                Else
                    MyNewRow.Item("FlightDate") = DBNull.Value
                End If
                txtTime_pu.SelectionLength = 10
                If txtTime_pu.Text.Trim.Length > 1 Then
                    ' ValidateTime may throw on a bad hour or minute. That aborts the whole save
                    ' before Update, and pbSave_Click shows the message.
                    MyNewRow.Item("FlightTime") = ValidateTime(txtTime_pu.Text)
                Else
                    MyNewRow.Item("FlightTime") = DBNull.Value
                End If

                mdtAirport.Rows.Add(MyNewRow)
            End If

            ' Same rule as the pickup side, producing a row with IsPickUp 0.
            If (txtAirport_do.Text <> "" Or txtAirline_do.Text <> "" Or txtFlight_do.Text <> "" Or txtDate_do.Text <> "" Or txtTime_do.Text.Trim.Length <> 1) Then

                MyNewRow = mdtAirport.NewRow
                MyNewRow.Item("ResSubFolioID") = miSubFolioID
                MyNewRow.Item("Airport") = txtAirport_do.Text
                MyNewRow.Item("IsPickUp") = 0
                MyNewRow.Item("Airline") = txtAirline_do.Text
                MyNewRow.Item("FlightNo") = txtFlight_do.Text
                If IsDate(txtDate_do.Text) Then
                    MyNewRow.Item("FlightDate") = CDate(txtDate_do.Text)
                Else
                    MyNewRow.Item("FlightDate") = DBNull.Value
                End If
                If txtTime_do.Text.Trim.Length > 1 Then
                    MyNewRow.Item("FlightTime") = ValidateTime(txtTime_do.Text)
                Else
                    MyNewRow.Item("FlightTime") = DBNull.Value
                End If
                mdtAirport.Rows.Add(MyNewRow)
            End If

            Business.Globals.Tables.Update(mdtAirport)

            ' AcceptChanges after Update drops the deleted rows and marks the added ones
            ' unchanged. A second save in the same session therefore deletes only current rows.
            mdtAirport.AcceptChanges()

        Catch ex As Exception
            ' Only the message survives the rethrow. pbSave_Click is what displays it.
            Throw New Exception(ex.Message)
        End Try
    End Sub
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.Close()

    End Sub
    ''' <summary>
    ''' The form closes only when UpdateTable finishes without an exception. On error it stays open
    ''' with the user's input intact.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click

        Try
            UpdateTable()
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub txtTime_do_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub txtTime_pu_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Entering an empty box fills it with the departure date. Entering a filled box leaves it
    ''' unchanged.
    ''' </summary>
    Private Sub txtDate_do_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate_do.Enter
        If txtDate_do.Text = "" Then
            txtDate_do.Text = CStr(mDepartureDate.ToShortDateString)
        End If
    End Sub
    Private Sub txtDate_pu_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate_pu.Enter
        If txtDate_pu.Text = "" Then
            txtDate_pu.Text = CStr(mArrivalDate.ToShortDateString)
        End If
    End Sub
    ''' <summary>
    ''' The loop stops with iCnt at the colon, or at Len+1 if there is none. One-digit hours and
    ''' minutes get a leading zero. "A" is tested before "P". Example: "9:5" puts the colon at 2;
    ''' '9' is followed by ':' and becomes "09:"; '5' is followed by nothing and becomes "05",
    ''' giving "09:05" with no AM/PM. A colon in first place writes no hour part.
    ''' </summary>
    Function ValidateTime(ByVal strVal As String) As String

        Dim iCnt As Integer
        Dim sstr1 As String = ""
        Try

            Trim(strVal)
            For iCnt = 1 To Len(strVal)
                If Mid(strVal, iCnt, 1) = ":" Then
                    Exit For
                End If
            Next

            'hour
            If iCnt >= 2 Then
                If IsNumeric(Mid(strVal, 1, 1)) Then
                    sstr1 = Mid(strVal, 1, 1)
                    If IsNumeric(Mid(strVal, 2, 1)) Then
                        sstr1 = Mid(strVal, 1, 2)
                    Else
                        sstr1 = "0" & Mid(strVal, 1, 1)
                    End If
                Else
                    If IsNumeric(Mid(strVal, 2, 1)) Then
                        sstr1 = "0" & Mid(strVal, 2, 1)
                    Else
                        Throw New Exception(m_sMsg_0xcfe4a749_Invalid_Hour_format)
                    End If
                End If
                sstr1 &= ":"
            End If


            ' The minutes are read from the one or two characters after the colon. If neither is a
            ' digit, the minute format is rejected.
            If IsNumeric(Mid(strVal, iCnt + 1, 1)) Then
                If IsNumeric(Mid(strVal, iCnt + 2, 1)) Then
                    sstr1 &= Mid(strVal, iCnt + 1, 2)
                Else
                    sstr1 &= "0" & Mid(strVal, iCnt + 1, 1)
                End If
            Else
                If IsNumeric(Mid(strVal, iCnt + 2, 1)) Then
                    sstr1 &= "0" & Mid(strVal, iCnt + 2, 1)
                Else
                    Throw New Exception(m_sMsg_0x1a72b202_Invalid_Min_format)
                End If
            End If

            If InStr(UCase(strVal), "A") <> 0 Then
                sstr1 &= " AM"
            ElseIf InStr(UCase(strVal), "P") <> 0 Then
                sstr1 &= " PM"
            End If

            ValidateTime = sstr1
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Normalises the typed time and reformats it through CDate to "hh:mm tt". Any failure is
    ''' swallowed, so a bad time stays in the box until save rejects it.
    ''' </summary>
    Private Sub txtTime_do_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTime_do.Leave
        Try
            If txtTime_do.Text.Trim.Length > 1 Then
                txtTime_do.Text = ValidateTime(txtTime_do.Text)
                txtTime_do.Text = CStr(CDate(txtTime_do.Text).ToString("hh:mm tt"))
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same normalisation for the pickup time box.
    ''' </summary>
    Private Sub txtTime_pu_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTime_pu.Leave
        Try
            If txtTime_pu.Text.Trim.Length > 1 Then
                txtTime_pu.Text = ValidateTime(txtTime_pu.Text)
                txtTime_pu.Text = CStr(CDate(txtTime_pu.Text).ToString("hh:mm tt"))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the caption from the public message field when the form loads.
    ''' </summary>
    Private Sub frmFroResAirport_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Me.Text = m_sMsg_0x2bb5b6c4_Airport_Schedule
    End Sub

End Class
