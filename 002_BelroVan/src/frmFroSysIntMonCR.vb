' Shows a log file named by lblCurFile, one record per line, and decodes a chosen accepted packet
' into a field grid. DumpLog fills lvFile with every record and lvRec with only those whose action
' contains "accepted". It runs once on the first Paint and again on each Reload click. Picking an
' lvRec row sends the packet through fnPreSplit and fnFixAdd, then SetupGrids lays out the labels
' for its message type before the values fill column 2. Option Compare Text makes the = and Select
' Case string tests here ignore case, and closing only hides the form, so its lists survive until
' it is shown again.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports System.IO

Public Class frmFroSysIntMonCR

    ''' <summary>
    ''' Read in Load when the list-view columns are created, so a new caption must be set before the
    ''' form loads; m_sMsg_Error also prefixes the DumpLog error box title.
    ''' </summary>
    Public m_sMsg_Date_Time As String = "Date/Time"
    Public m_sMsg_Action As String = "Action"
    Public m_sMsg_Data As String = "Data"
    Public m_sMsg_Error As String = "Error"

    Private mdtDeviceR As New DataTable
    Private mdtDeviceR_RC As New DataTable
    Private mdtAcntCode As New DataTable

    Private moDataR As New Business.clsData_R

    Dim r As StreamReader

    ''' <summary>
    ''' Scratch reference to the item most recently added to either list view.
    ''' </summary>
    Dim lvItem As ListViewItem

    ''' <summary>
    ''' Set on the first Paint so the log loads once, after the form is visible, rather than on
    ''' every repaint.
    ''' </summary>
    Dim bPainted As Boolean

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Translate
        Business.Globals.Translate.TranslateForm(Me)

    End Sub
    ''' <summary>
    ''' Resets g1 to a header row (number, label, value) and, for types 3 and 4 (45 fields), 5 (16)
    ''' and 6 (13), numbers rows from 1 and writes each field's label in column 1. Types 1, 2 and 7
    ''' and any other value, including 0 from the selection handler's error path, leave only the
    ''' headers. Row i later receives packet field i-1.
    ''' </summary>
    Private Sub SetupGrids(ByVal iVal As Integer)

        g1.Clear()
        Call PaintGrid(g1, 0, 0, 0, g1.Cols.Count - 1, -1, -1, -1, -1)
        g1.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        g1.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        g1.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter

        g1.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        g1.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        g1.Cols(2).TextAlign = TextAlignEnum.LeftCenter

        g1.Cols(1).Width = 207
        g1.Cols(2).Width = 320

        g1(0, 0) = "Field #"
        g1(0, 1) = "Field Type"
        g1(0, 2) = "Value"

        Select Case iVal

            Case 3, 4

                For i As Integer = 1 To 45
                    g1(i, 0) = i
                Next

                g1(1, 1) = "Message Type"
                g1(2, 1) = "Message Structure Version"
                g1(3, 1) = "Host Message Number"
                g1(4, 1) = "Host Confirmation Number"
                g1(5, 1) = "Arrival Date"
                g1(6, 1) = "Guest Last Name"
                g1(7, 1) = "Guest First Name"
                g1(8, 1) = "Room Type"
                g1(9, 1) = "Room Qualifier"
                g1(10, 1) = "Length of Stay"
                g1(11, 1) = "Number of Rooms"
                g1(12, 1) = "Number of Adults"
                g1(13, 1) = "Number of Children"
                g1(14, 1) = "Promotion Code"
                g1(15, 1) = "Promotion Description"
                g1(16, 1) = "Currency Type Code"
                g1(17, 1) = "Daily Room Rate1"
                g1(18, 1) = "Daily Room Rate2"
                g1(19, 1) = "Date Room Rate 2 Takes Effect"
                g1(20, 1) = "Arrival Time"
                g1(21, 1) = "Deposit FDR"
                g1(22, 1) = "Date that Deposit is Due"
                g1(23, 1) = "Gold Crown Number"
                g1(24, 1) = "Corporate Account Number"
                g1(25, 1) = "Travel Agent IATTA Number"
                g1(26, 1) = "Type of Address & Phone"
                g1(27, 1) = "Name (Company or TA)"
                g1(28, 1) = "Street Address 1"
                g1(29, 1) = "Street Address 2"
                g1(30, 1) = "City"
                g1(31, 1) = "State/Province"
                g1(32, 1) = "Country"
                g1(33, 1) = "Postal Code"
                g1(34, 1) = "Telephone Number"
                g1(35, 1) = "Type of Guarantee"
                g1(36, 1) = "Guarantee Info 1"
                g1(37, 1) = "Guarantee Info 2"
                g1(38, 1) = "Credit Card Type"
                g1(39, 1) = "Credit Card Number"
                g1(40, 1) = "Credit Card EXP"
                g1(41, 1) = "Message 1"
                g1(42, 1) = "Message 2"
                g1(43, 1) = "Message 3"
                g1(44, 1) = "Source of Reservation"
                g1(45, 1) = "Source Operator Initials"

            Case 5

                For i As Integer = 1 To 16
                    g1(i, 0) = i
                Next

                g1(1, 1) = "Message Type"
                g1(2, 1) = "Message Structure Version"
                g1(3, 1) = "Host Message Number"
                g1(4, 1) = "Host Confirmation Number"
                g1(5, 1) = "Arrival Date"
                g1(6, 1) = "Guest Last Name"
                g1(7, 1) = "Guest First Name"
                g1(8, 1) = "Room Type"
                g1(9, 1) = "Room Qualifier"
                g1(10, 1) = "Cancellation Code"
                g1(11, 1) = "Cancellation Number"
                g1(12, 1) = "Message 1"
                g1(13, 1) = "Message 2"
                g1(14, 1) = "Message 3"
                g1(15, 1) = "Source of Cancellation"
                g1(16, 1) = "Source Operator Initials"

            Case 6

                For i As Integer = 1 To 13
                    g1(i, 0) = i
                Next

                g1(1, 1) = "Message Type"
                g1(2, 1) = "Message Structure Version"
                g1(3, 1) = "Host Message Number"
                g1(4, 1) = "Line #1"
                g1(5, 1) = "Line #2"
                g1(6, 1) = "Line #3"
                g1(7, 1) = "Line #4"
                g1(8, 1) = "Line #5"
                g1(9, 1) = "Line #6"
                g1(10, 1) = "Line #7"
                g1(11, 1) = "Line #8"
                g1(12, 1) = "Source of Cancellation"
                g1(13, 1) = "Source Operator Initials"

            Case 1, 2, 7

        End Select

    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding instead keeps this instance and its loaded lists alive;
    ''' pbClose_Click ends up here as well.
    ''' </summary>
    Private Sub frmFroSysIntMonCR_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        Me.Visible = False
        e.Cancel = True
    End Sub

    Private Sub frmFroSysIntMonCR_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        If Not bPainted Then
            bPainted = True
            DumpLog(r)
        End If

    End Sub

    ''' <summary>
    ''' Creates the three columns of both list views from the caption fields and shows the 45-field
    ''' layout by default.
    ''' </summary>
    Private Sub frmFroSysIntMonCR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Data Tables
        mdtDeviceR = Business.Globals.Tables.DeviceInterface_R("")
        mdtDeviceR_RC = Business.Globals.Tables.DeviceInterface_R_RC("")
        mdtAcntCode = Business.Globals.Tables.AccountingCode("")

        lblPacket.Text = ""

        lvRec.Columns.Add(m_sMsg_Date_Time, 180, HorizontalAlignment.Left)
        lvRec.Columns.Add(m_sMsg_Action, 80, HorizontalAlignment.Left)
        lvRec.Columns.Add(m_sMsg_Data, 450, HorizontalAlignment.Left)

        lvFile.Columns.Add(m_sMsg_Date_Time, 180, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_Action, 80, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_Data, 450, HorizontalAlignment.Left)

        SetupGrids(3)

    End Sub

    ''' <summary>
    ''' Each line is split on Chr(254): field 1, the date/time, is the item text, field 0 the action
    ''' and field 2 the packet. Lines with fewer than three fields are skipped.
    ''' </summary>
    Private Sub DumpLog(r As StreamReader)
        '* Purpose: Dump the contents of the error tracking file for inspection by operator.
        '* Logic: Open the file for sequential reading. Read each record and extract the
        '*        packet from the record. Place the packet on the tracking screen. At the
        '*        close of the file place the last packet on the tracking screen and close
        '*        the file.

        Dim sFields As String()

        Dim sLine As String
        Dim iRecCnt As Integer = 0

        Try

            ' r is a ByVal parameter, so the reader opened here goes only to the parameter, never
            ' to the form's field; each call therefore reopens lblCurFile.Text from its start.
            If IsNothing(r) Then r = File.OpenText(lblCurFile.Text)

            lvFile.Items.Clear()
            lvRec.Items.Clear()

            sLine = r.ReadLine()

            ' Read-ahead loop: with lines A, B, C it handles A and B, then after C is read Peek
            ' returns -1, so C is handled after the loop. An empty file leaves sLine Nothing and
            ' adds nothing.
            Do While r.Peek() >= 0

                sFields = sLine.Split(Chr(254))

                If UBound(sFields) >= 2 Then
                    lvItem = lvFile.Items.Add(sFields(1))
                    lvItem.SubItems.Add(sFields(0))
                    lvItem.SubItems.Add(sFields(2))
                    ' lblPacket ends up showing the packet of the last record with three or more
                    ' fields.
                    lblPacket.Text = sFields(2)

                    ' Case-insensitive, so "Accepted" anywhere in the action also copies the
                    ' record into lvRec, the only list the selection handler decodes.
                    If InStr(UCase(sFields(0)), "accepted", CompareMethod.Text) > 0 Then

                        lvItem = lvRec.Items.Add(sFields(1))
                        lvItem.SubItems.Add(sFields(0))
                        lvItem.SubItems.Add(sFields(2))

                    End If

                    iRecCnt += 1

                    ' Yields to the message loop every 50 records so a long file does not freeze
                    ' the window.
                    If iRecCnt Mod 50 = 0 Then Application.DoEvents()

                End If

                sLine = r.ReadLine()

            Loop

            ' Any failure on the final line is ignored so the reader is still closed and sorting
            ' still applied.
            Try

                sFields = Split(sLine, Chr(254), , CompareMethod.Text)

                If UBound(sFields) >= 2 Then

                    lvItem = lvFile.Items.Add(sFields(1))
                    lvItem.SubItems.Add(sFields(0))
                    lvItem.SubItems.Add(sFields(2))

                    lblPacket.Text = sFields(2)

                    If InStr(UCase(sFields(0)), "accepted", CompareMethod.Text) > 0 Then

                        lvItem = lvRec.Items.Add(sFields(1))
                        lvItem.SubItems.Add(sFields(0))
                        lvItem.SubItems.Add(sFields(2))

                    End If

                    iRecCnt += 1

                    If iRecCnt Mod 50 = 0 Then Application.DoEvents()

                End If

            Catch exp As Exception

            End Try

            r.Close()

            ' ListView sorts on item text, the date/time string, so the order is a descending text
            ' comparison of that column.
            lvFile.Sorting = Windows.Forms.SortOrder.Descending
            lvRec.Sorting = Windows.Forms.SortOrder.Descending

        Catch

            '* Error Handling
            MsgBox(Err.Description, MsgBoxStyle.Information, m_sMsg_Error + "# " + Err.Number.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Goes through the FormClosing handler, which hides the form instead of disposing it.
    ''' </summary>
    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' The _C image is shown while hovered and the _G image restored on leave, both fetched through
    ''' the translation image store.
    ''' </summary>
    Private Sub pbClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter

        pbClose.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbClose_C")

    End Sub

    Private Sub pbClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave

        pbClose.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbClose_G")

    End Sub

    ''' <summary>
    ''' Re-reads the whole file; both lists are cleared first, so records are not duplicated.
    ''' </summary>
    Private Sub pbReload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReload.Click

        DumpLog(r)

    End Sub

    Private Sub pbReload_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReload.MouseEnter

        pbReload.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbReload_C")

    End Sub

    Private Sub pbReload_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReload.MouseLeave

        pbReload.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbReload_G")

    End Sub

    ''' <summary>
    ''' Walks the string once, toggling bQuote at each double quote; commas seen while bQuote is
    ''' False are overwritten in place with "|". Example: a,"b,c",d becomes a|"b,c"|d. An unbalanced
    ''' quote leaves every later comma unchanged.
    ''' </summary>
    Private Function fnPreSplit(ByVal sText As String) As String

        '* Purpose: Replace commas in string with other characters
        '*          if commas are not enclosed by double-quotes

        Dim i As Integer

        Dim bQuote As Boolean = False   '* Track if comma is within double quotes

        With sText

            ' Mid assignment swaps one character for one, so the length read at loop start stays
            ' valid.
            For i = 1 To .Length

                If Mid(sText, i, 1) = Chr(34) Then '  "

                    bQuote = Not bQuote

                End If

                If Mid(sText, i, 1) = Chr(44) And (bQuote = False) Then '  ,

                    Mid(sText, i, 1) = "|"

                End If

            Next

        End With

        '* Return
        fnPreSplit = sText

    End Function

    ''' <summary>
    ''' Works on Chr(30)-separated fields by zero-based index; in the 45-field layout index 28 is
    ''' Street Address 2, 29 City, 30 State/Province and 32 Postal Code. A state over two characters
    ''' and a non-numeric postal code are blanked. Street Address 2 is blanked when its text before
    ''' the first comma matches City's. City is cut to its part before the comma when the part after
    ''' it matches the state: City "Town, XY" with state "XY" becomes "Town".
    ''' </summary>
    Private Function fnFixAdd(ByVal sText As String) As String

        '* Purpose: Remove the same address strings from two fields

        Dim sFields() As String
        Dim sAdd1() As String
        Dim sAdd2() As String

        ' Any exception, such as a packet with fewer than 33 fields or a City without a comma when
        ' sAdd2(1) is read, keeps the changes made so far and returns the fields rejoined. A
        ' 13-field type 6 packet fails at index 28 and comes back unchanged.
        Try

            sFields = Split(sText, Chr(30), , CompareMethod.Text)

            '* Determine if the address fields need to be eliminated
            sAdd1 = Split(sFields(28), ",", , CompareMethod.Text)
            sAdd2 = Split(sFields(29), ",", , CompareMethod.Text)

            If sFields(30).Length > 2 Then sFields(30) = ""

            If Not IsNumeric(sFields(32)) Then sFields(32) = ""

            If sFields(28) <> "" Then

                If UCase(sAdd1(0).Trim) = UCase(sAdd2(0).TrimEnd) Then

                    sFields(28) = ""

                End If

            End If

            If sFields(29) <> "" Then

                If UCase(sAdd2(1).Trim).Replace(Chr(34), "") = UCase(sFields(30).Trim).Replace(Chr(34), "") Then

                    sFields(29) = sAdd2(0).Replace(Chr(34), "")

                End If

            End If

        Catch exp As Exception

        End Try

        sText = Join(sFields, Chr(30))

        fnFixAdd = sText

    End Function

    ''' <summary>
    ''' Quotes are stripped only after fnPreSplit, so commas that were quoted survive for fnFixAdd
    ''' to split on, while unquoted commas have become "|".
    ''' </summary>
    Private Sub lvRec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvRec.SelectedIndexChanged
        Dim oInterface As New Business.clsCR
        Dim sMsg As String

        If lvRec.SelectedItems.Count = 0 Then Exit Sub

        Try

            Dim i As Integer

            sMsg = lvRec.SelectedItems(0).SubItems(2).Text

            '* Pre-split adjust
            sMsg = fnPreSplit(sMsg)
            sMsg = sMsg.Replace(Chr(34), "")

            Dim vFields() As String = sMsg.Split(Chr(30))
            ' The message type is the text after the first lowercase "s" in field 0, and the last
            ' field is cut at its first lowercase "e". String.Split is case-sensitive even under
            ' Option Compare Text. If field 0 has no "s", vType(1) throws and the grid falls back
            ' to its headers.
            Dim vType() As String = vFields(0).Split("s"c)
            vFields(0) = vType(1)
            Dim vType1() As String = vFields(UBound(vFields)).Split("e"c)
            vFields(UBound(vFields)) = vType1(0)

            ' Cancellation packets skip address cleanup; every other type goes through fnFixAdd.
            If Microsoft.VisualBasic.Right(vFields(0), 4) <> "0005" Then   '* Remove same address fields
                vFields = fnFixAdd(Join(vFields, Chr(30))).Split(Chr(30))
            End If

            ' "0003" becomes 3. A non-numeric type throws, and the outer Catch resets the grid to
            ' its headers.
            Call SetupGrids(CInt(vFields(0)))

            ' A failed write stops the fill silently, leaving the rows written so far.
            Try
                For i = 1 To UBound(vFields) + 1
                    g1(i, 2) = vFields(i - 1).Replace(Chr(34), "")
                Next
            Catch excp As Exception

            End Try

            ' Matches only the four-digit text, so a type written as "3" still gets its layout
            ' from CInt but keeps its raw value in row 1.
            Select Case vFields(0)
                Case "0001"
                    g1(1, 2) = "0001 (Reserved for future use)"

                Case "0002"
                    g1(1, 2) = "0002 (Interface Test message)"

                Case "0003"
                    g1(1, 2) = "0003 (New Reservations Message)"

                Case "0004"
                    g1(1, 2) = "0004 (Reservation Change Message)"

                Case "0005"
                    g1(1, 2) = "0005 (Reservation Cancellation Message)"

                Case "0006"
                    g1(1, 2) = "0006 (Administrative Message)"

                Case "0007"
                    g1(1, 2) = "0007 (Reservation Download)"

            End Select


        Catch exp As Exception

            ' Zero matches no layout case, so only the header row remains.
            Call SetupGrids(0)

        End Try

    End Sub

End Class
