Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Globals

''' <summary>
''' A new hotel's set-up made on the program's own screens, as a user makes it: each screen opened
''' from its module window's menu, its grids typed into key by key (the cell's text, then Tab or
''' Enter), its boxes and lists filled and its buttons pressed. The tests that need a hotel run
''' these steps instead of writing its set-up rows themselves; each step returns the messages the
''' screens showed.
''' </summary>
Public Module HotelSetup

    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    Private ReadOnly WndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)

#Region "Driving the screens"
    Public Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    Public Function Find(Of T As Control)(ByVal c As Control, ByVal sName As String) As T
        Return CType(c.Controls.Find(sName, True).First(), T)
    End Function

    ''' <summary>Runs a screen's handler (or other member) by its name, as its control's event does.</summary>
    Public Function Run(ByVal o As Object, ByVal sMethod As String, ByVal ParamArray args() As Object) As Object
        Dim r As Object = o.GetType().GetMethods(Flags).First(Function(m) m.Name = sMethod AndAlso m.GetParameters().Length = args.Length).Invoke(o, args)
        Pump()
        Return r
    End Function

    ''' <summary>A button's click handler run with the button as sender.</summary>
    Public Sub Press(ByVal frm As Control, ByVal sHandler As String)
        Run(frm, sHandler, frm, EventArgs.Empty)
    End Sub

    ''' <summary>A member of a screen by its name: a control its designer keeps (WithEvents, a property) or a field.</summary>
    Public Function Field(ByVal o As Object, ByVal sName As String) As Object
        Dim p As PropertyInfo = o.GetType().GetProperty(sName, Flags)
        If p IsNot Nothing Then Return p.GetValue(o)
        Dim t As Type = o.GetType()
        While t.GetField(sName, Flags) Is Nothing
            t = t.BaseType
        End While
        Return t.GetField(sName, Flags).GetValue(o)
    End Function

    Private ReadOnly mAnswering As New List(Of Object)

    ''' <summary>
    ''' Runs an action while a timer answers the dialogs it opens: the nth message box with the nth
    ''' button named in sButtons (the last one for the rest; else its first), another dialog with
    ''' oOther (else it is closed). Returns the texts of the message boxes and the names of the other
    ''' dialogs, in order.
    ''' </summary>
    Public Function Answering(ByVal oAction As Action, Optional ByVal oOther As Action(Of Form) = Nothing, Optional ByVal sButtons As String = "OK") As List(Of String)
        Dim seen As New List(Of String)
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim busy As New HashSet(Of Form)
        Dim shown As New HashSet(Of Form)
        Dim tries As New Dictionary(Of Form, Integer)
        Dim answers As New Queue(Of String)(sButtons.Split(","c))
        Dim token As New Object
        mAnswering.Add(token)
        Dim tmr As New Timer With {.Interval = 150}
        AddHandler tmr.Tick, Sub()
                                 If mAnswering.Last() IsNot token Then Return
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.Modal AndAlso Not before.Contains(x) AndAlso Not busy.Contains(x)).ToList()
                                     If shown.Add(f) Then Continue For
                                     Dim oText As FieldInfo = f.GetType().GetField("msgbox_text", Flags)
                                     If oText IsNot Nothing Then
                                         before.Add(f)
                                         seen.Add(CStr(oText.GetValue(f)))
                                         Dim buttons As List(Of Button) = AllControls(f).OfType(Of Button)().ToList()
                                         Dim sButton As String = If(answers.Count > 1, answers.Dequeue(), answers.Peek())
                                         Dim b As Button = buttons.FirstOrDefault(Function(x) x.Text.Replace("&", "") = sButton)
                                         If b Is Nothing Then b = buttons.First()
                                         b.PerformClick()
                                     ElseIf f.GetType().FullName.Contains("CommonDialog") AndAlso f.Text = "Print" Then
                                         ' No printer is installed: OK prints to the stand-in's printer folder.
                                         before.Add(f)
                                         AllControls(f).OfType(Of Button)().First(Function(x) x.Text = "OK").PerformClick()
                                     Else
                                         seen.Add(f.GetType().Name)
                                         busy.Add(f)
                                         f.BeginInvoke(Sub()
                                                           Try
                                                               If oOther IsNot Nothing Then oOther(f) Else f.Close()
                                                           Catch ex As Exception
                                                               seen.Add(ex.ToString())
                                                               f.Close()
                                                           Finally
                                                               ' A dialog its answer left open is answered again (a retry), up to five times, then closed.
                                                               busy.Remove(f)
                                                               tries(f) = If(tries.ContainsKey(f), tries(f), 0) + 1
                                                               If f.Visible AndAlso tries(f) >= 5 Then
                                                                   seen.Add(f.GetType().Name & " left open")
                                                                   f.Close()
                                                               End If
                                                           End Try
                                                       End Sub)
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Try
            oAction()
            Pump()
        Finally
            tmr.Stop()
            tmr.Dispose()
            mAnswering.Remove(token)
            For Each f As Form In shown.Where(Function(x) Not x.IsDisposed AndAlso Not x.Visible)
                f.Dispose()
            Next
        End Try
        Return seen
    End Function

    Public Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>
    ''' A key as the message loop hands it to a control (no window of the test has the keyboard's
    ''' focus): its key-down, offered to the key handling first, then the character it types.
    ''' </summary>
    Public Sub Key(ByVal c As Control, ByVal k As Keys, Optional ByVal ch As Char = Nothing)
        Dim m As Message = Message.Create(c.Handle, &H100, New IntPtr(k), IntPtr.Zero)
        If c.PreProcessMessage(m) Then
            Pump()
            Return
        End If
        WndProc.Invoke(c, New Object() {m})
        If ch <> Nothing Then
            m = Message.Create(c.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)
            If Not c.PreProcessMessage(m) Then WndProc.Invoke(c, New Object() {m})
        End If
        Pump()
    End Sub

    ''' <summary>
    ''' Types the text into a grid's current cell (into the box or list the cell opens for editing,
    ''' where it opens one), then the key that ends it (Tab, Enter).
    ''' </summary>
    Public Sub TypeCell(ByVal grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal sText As String, ByVal kEnd As Keys)
        Dim dgv As DataGridView = GridView(grd)
        Dim col As C1.Win.C1TrueDBGrid.C1DataColumn = grd.Columns(grd.Col)
        Dim bList As Boolean = col.DropDown IsNot Nothing OrElse col.ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox OrElse
                               col.ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.SortedComboBox
        If bList Then
            ' A cell with a list opens it (F2); its item (the first one that starts with the text) is picked with the mouse.
            Key(dgv, Keys.F2)
            Dim cbo As ComboBox = CType(Typist(dgv), ComboBox)
            For i As Integer = 0 To cbo.Items.Count - 1
                If cbo.GetItemText(cbo.Items(i)).StartsWith(sText, StringComparison.OrdinalIgnoreCase) Then cbo.SelectedIndex = i : Exit For
            Next
            Pump()
        Else
            For Each ch As Char In sText
                Key(Typist(dgv), If(ch = " "c, Keys.Space, If(Char.IsLetterOrDigit(ch), CType(AscW(Char.ToUpperInvariant(ch)), Keys), Keys.None)), ch)
            Next
        End If
        If kEnd <> Keys.None Then Key(Typist(dgv), kEnd)
    End Sub

    ''' <summary>Where a key typed into the grid goes: the list over its cell, the cell's editing box, else the grid.</summary>
    Private Function Typist(ByVal dgv As DataGridView) As Control
        Dim combo As ComboBox = dgv.Controls.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Visible)
        If combo IsNot Nothing Then Return combo
        If dgv.EditingControl IsNot Nothing AndAlso dgv.EditingControl.Visible Then Return dgv.EditingControl
        Return dgv
    End Function

    Public Function GridView(ByVal grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid) As DataGridView
        Return grd.Controls.OfType(Of DataGridView)().Single()
    End Function

    ''' <summary>Puts the cursor on the grid's row for new entries in the column given, as a click there does.</summary>
    Public Sub ClickNewRow(ByVal grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal iCol As Integer)
        Dim dgv As DataGridView = GridView(grd)
        grd.Focus()
        dgv.CurrentCell = dgv.Rows(dgv.Rows.Count - 1).Cells(grd.Columns(iCol).DataField)
        Pump()
    End Sub

    ''' <summary>Puts the cursor on a cell of the current row, as a click there does.</summary>
    Public Sub ClickCell(ByVal grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal iCol As Integer)
        Dim dgv As DataGridView = GridView(grd)
        dgv.CurrentCell = dgv.Rows(grd.Row).Cells(grd.Columns(iCol).DataField)
        Pump()
    End Sub

    ''' <summary>Types a row into the grid's row for new entries, from column iFirstCol on: each cell's text and Tab, Enter after the last.</summary>
    Public Sub TypeRow(ByVal grd As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal iFirstCol As Integer, ByVal ParamArray aCells() As String)
        ClickNewRow(grd, iFirstCol)
        For i As Integer = 0 To aCells.Length - 1
            TypeCell(grd, aCells(i), If(i = aCells.Length - 1, Keys.Enter, Keys.Tab))
        Next
    End Sub

    ''' <summary>A module window, opened as the main window opens it (LastOption -1, where it has one: its first screen).</summary>
    Public Function OpenModule(Of T As {Form, New})() As T
        Dim frm As New T
        Find(Of Label)(frm, "lblUser").Text = VM_EmpLogIn.EmpLogIn
        For Each lbl As Control In frm.Controls.Find("lblCS", True)
            lbl.Text = "Client"
        Next
        Dim pLast As PropertyInfo = frm.GetType().GetProperty("LastOption", Flags)
        If pLast IsNot Nothing Then pLast.SetValue(frm, -1)
        GetType(frmMain).Assembly.GetType("BelroVan.modMain").GetField("NewParent", Flags).SetValue(Nothing, frm)
        frm.Show()
        frm.Activate()
        Pump()
        Return frm
    End Function

    ''' <summary>The screen of a menu value of a module window (its ScreenSettings), as its menu picture opens it.</summary>
    Public Function OpenScreen(Of T As Form)(ByVal frmModule As Form, ByVal sValue As String) As T
        Dim sParts() As String = sValue.Split("."c)
        Dim eValue As Object = [Enum].Parse(GetType(frmMain).Assembly.GetType("BelroVan.modMain+" & sParts(0)), sParts(1))
        Run(frmModule, If(TypeOf frmModule Is frmAccounting, "ScrSettings", "ScreenSettings"), eValue)
        Return frmModule.MdiChildren.OfType(Of T)().Last(Function(f) Not f.IsDisposed)
    End Function

    ''' <summary>Picks the item of a list by its text, as the mouse does.</summary>
    Public Sub Pick(ByVal cbo As ComboBox, ByVal sText As String)
        cbo.Focus()
        Dim i As Integer = -1
        For j As Integer = 0 To cbo.Items.Count - 1
            If cbo.GetItemText(cbo.Items(j)).StartsWith(sText, StringComparison.OrdinalIgnoreCase) Then i = j : Exit For
        Next
        If i < 0 Then Throw New ArgumentException("'" & sText & "' is not in " & cbo.Name)
        cbo.SelectedIndex = i
        Dim m As MethodInfo = cbo.GetType().GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance)
        m.Invoke(cbo, New Object() {EventArgs.Empty})
        Pump()
    End Sub
#End Region

#Region "The set-up steps"
    ''' <summary>Management, Accounting, Report Headings: a category of the guest ledger's Daily Detail report (code, heading).</summary>
    Public Function AddDailyDetailCategory(ByVal frmModule As Form, ByVal sCode As String, ByVal sHeading As String) As List(Of String)
        Dim frm As frmSetAccRep = OpenScreen(Of frmSetAccRep)(frmModule, "Management.AccountingReportHeadings")
        Return Answering(Sub()
                             TypeRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdDailyDetail"), 1, sCode, "", sHeading)
                             frm.Close()
                         End Sub)
    End Function

    ''' <summary>
    ''' Management, Accounting, Accounting Codes: a new guest ledger code with its description, debit
    ''' or credit, posting category and sub-category, how it is taxed (NO, REVENUE, SALES) and its
    ''' Daily Detail report category; voids allowed, not a supervisor's code, no quantity asked, active.
    ''' </summary>
    Public Function AddAccountingCode(ByVal frmModule As Form, ByVal sCode As String, ByVal sDescription As String, ByVal bDebit As Boolean,
                                      ByVal sCategory As String, ByVal sSubCategory As String, ByVal sTaxable As String, ByVal sDetailCategory As String) As List(Of String)
        Dim frm As frmSetAccSet = OpenScreen(Of frmSetAccSet)(frmModule, "Management.AccountingCodeSetup")
        Return Answering(Sub()
                             Press(frm, "btnAddNew_Click")
                             Find(Of TextBox)(frm, "txtAccountingCode").Text = sCode
                             Find(Of TextBox)(frm, "txtDescription").Text = sDescription
                             Pick(Find(Of ComboBox)(frm, "cboLedgerType"), "Guest")
                             Pick(Find(Of ComboBox)(frm, "cboDebit"), If(bDebit, "DB", "CR"))
                             Pick(Find(Of ComboBox)(frm, "cboOverrideDesc"), "NO")
                             Pick(Find(Of ComboBox)(frm, "cboPostingCat"), sCategory)
                             Pick(Find(Of ComboBox)(frm, "cboPostingSubCat"), sSubCategory)
                             If Find(Of ComboBox)(frm, "cboCodeTaxable").Enabled Then Pick(Find(Of ComboBox)(frm, "cboCodeTaxable"), sTaxable)
                             Pick(Find(Of ComboBox)(frm, "cboAllowVoid"), "YES")
                             Pick(Find(Of ComboBox)(frm, "cboAllowVoidSup"), "YES")
                             Pick(Find(Of ComboBox)(frm, "cboSupervisorCodeOnly"), "NO")
                             Pick(Find(Of ComboBox)(frm, "cboPromptQty"), "NO")
                             Pick(Find(Of ComboBox)(frm, "cbocodeActive"), "YES")
                             Pick(Find(Of ComboBox)(frm, "cboDetailReport"), sDetailCategory)
                             Press(frm, "pbSave_Click")
                             frm.Close()
                         End Sub)
    End Function

    ''' <summary>Management, Property, Taxes: a revenue tax (the code picked in the revenue grid's first row, its percentage, posted separately).</summary>
    Public Function SetRevenueTax(ByVal frmModule As Form, ByVal sCode As String, ByVal sPercent As String) As List(Of String)
        Dim frm As frmSetProTax = OpenScreen(Of frmSetProTax)(frmModule, "Management.PropertyTaxes")
        Return Answering(Sub()
                             Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdRevenue")
                             Dim dgv As DataGridView = GridView(grd)
                             grd.Focus()
                             dgv.CurrentCell = dgv.Rows(0).Cells(grd.Columns(0).DataField)
                             Pump()
                             TypeCell(grd, sCode, Keys.Tab)
                             TypeCell(grd, sPercent, Keys.Tab)
                             TypeCell(grd, "Y", Keys.Enter)
                             frm.Close()
                         End Sub)
    End Function

    ''' <summary>
    ''' Management, Rooms, Room Type Config: a room type typed into the new row: its code and
    ''' description (Tab), ACTIVE ticked (its cell, F2), then INCLUDE IN OCC (YES),
    ''' the overbooking percent and the room revenue code picked in ACCT CODE, Enter.
    ''' </summary>
    Public Function AddRoomType(ByVal frmModule As Form, ByVal sType As String, ByVal sDescription As String, ByVal sAcctCode As String) As List(Of String)
        Dim frm As frmSetRooRooT = OpenScreen(Of frmSetRooRooT)(frmModule, "Management.RoomTypeConfig")
        Return Answering(Sub()
                             Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdRoomTypeConfig")
                             ClickNewRow(grd, 1)
                             TypeCell(grd, sType, Keys.Tab)
                             TypeCell(grd, sDescription, Keys.Tab)
                             ClickCell(grd, 14)
                             Key(GridView(grd), Keys.F2)
                             ClickCell(grd, 3)
                             TypeCell(grd, "YES", Keys.Tab)
                             TypeCell(grd, "0", Keys.Tab)
                             TypeCell(grd, sAcctCode, Keys.Enter)
                             frm.Close()
                         End Sub)
    End Function

    ''' <summary>
    ''' Management, Security: a new employee typed into the grid's new row (login, Tab to the
    ''' password, whose cell's double-click opens the password dialog: the password twice, OK;
    ''' first and last name, department), the row left (a click on another row); then the areas
    ''' ticked for him.
    ''' </summary>
    Public Function AddEmployee(ByVal frmModule As Form, ByVal sLogin As String, ByVal sPassword As String, ByVal sFirst As String, ByVal sLast As String,
                                ByVal sDepartment As String, ByVal ParamArray aAreas() As String) As List(Of String)
        Dim frm As frmAdmSec = OpenScreen(Of frmAdmSec)(frmModule, "Management.Security")
        Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdEmployee")
        Dim seen As List(Of String) = Answering(Sub()
                                                    ClickNewRow(grd, 1)
                                                    TypeCell(grd, sLogin, Keys.Tab)
                                                    Run(frm, "grdEmployee_DoubleClick", grd, EventArgs.Empty)
                                                End Sub,
                                                Sub(f)
                                                    Find(Of TextBox)(f, "txtUsr").Text = sPassword
                                                    Find(Of TextBox)(f, "txtPwd").Text = sPassword
                                                    Run(f, "pbOK_Click", Nothing, Nothing)
                                                End Sub)
        seen.AddRange(Answering(Sub()
                                    Key(GridView(grd), Keys.Tab)
                                    TypeCell(grd, sFirst, Keys.Tab)
                                    TypeCell(grd, sLast, Keys.Tab)
                                    TypeCell(grd, sDepartment, Keys.None)
                                    ' Leaving the row (a click on the first employee's row) saves it.
                                    GridView(grd).CurrentCell = GridView(grd).Rows(0).Cells(grd.Columns(1).DataField)
                                    Pump()
                                    For Each sArea As String In aAreas
                                        Find(Of CheckBox)(frm, sArea).Checked = True
                                    Next
                                    frm.Close()
                                End Sub))
        Return seen
    End Function

    ''' <summary>Management, Rooms, Room Setup: rooms added with the Add button (number, room type), Save.</summary>
    Public Function AddRooms(ByVal frmModule As Form, ByVal sRoomType As String, ByVal ParamArray aNumbers() As String) As List(Of String)
        Dim frm As frmSetRooRoo = OpenScreen(Of frmSetRooRoo)(frmModule, "Management.RoomSetup")
        Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRooms")
        Dim iType As Integer = CType(grd.Cols("RoomTypeID").DataMap, Hashtable).Cast(Of DictionaryEntry)().First(Function(x) CStr(x.Value) = sRoomType).Key
        Return Answering(Sub()
                             For Each sNumber As String In aNumbers
                                 Press(frm, "btnAdd_Click")
                                 grd(grd.Row, "RoomNumber") = sNumber
                                 grd(grd.Row, "RoomTypeID") = iType
                             Next
                             Press(frm, "btnSave_Click")
                             frm.Close()
                         End Sub)
    End Function

    ''' <summary>Management, Rates, Seasons: a season typed into the new row (start, end, description), Enter.</summary>
    Public Function AddSeason(ByVal frmModule As Form, ByVal dStart As Date, ByVal dEnd As Date, ByVal sDescription As String) As List(Of String)
        Dim frm As frmSetRatSea = OpenScreen(Of frmSetRatSea)(frmModule, "Management.RateSeasons")
        Return Answering(Sub()
                             TypeRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdSeason"), 1, dStart.ToShortDateString(), dEnd.ToShortDateString(), sDescription)
                             frm.Close()
                         End Sub)
    End Function

    ''' <summary>Management, Rates, Room Rates: a season's base rates of a room type (for one, two, ... persons), Save.</summary>
    Public Function SetRoomRates(ByVal frmModule As Form, ByVal sSeason As String, ByVal sRoomType As String, ByVal ParamArray aRates() As String) As List(Of String)
        Dim frm As frmSetRatRoo = OpenScreen(Of frmSetRatRoo)(frmModule, "Management.RateRoomRates")
        Return Answering(Sub()
                             Pick(Find(Of ComboBox)(frm, "cboSeason"), sSeason)
                             Pick(Find(Of ComboBox)(frm, "cboRoomType"), sRoomType)
                             For i As Integer = 0 To aRates.Length - 1
                                 Find(Of TextBox)(frm, "txtBox" & (i + 1)).Text = aRates(i)
                             Next
                             Press(frm, "btnSave_Click")
                             frm.Close()
                         End Sub)
    End Function

    ''' <summary>
    ''' Sales and Marketing, Setup: each list marked Required (a reservation picks its market
    ''' segment, referral method and reason for stay), its codes typed into its grid's new row
    ''' (code, description; Enter); the screen closed, which saves them.
    ''' </summary>
    Public Function AddSalesCodes(ByVal frmModule As Form, ByVal aSegments() As String, ByVal aReferrals() As String, ByVal aReasons() As String) As List(Of String)
        Dim frm As frmSAMSetup = OpenScreen(Of frmSAMSetup)(frmModule, "SAM.Setup")
        Return Answering(Sub()
                             For Each sCheck As String In {"chkReqMarquet", "chkRequiredReferral", "chkRequiredReason"}
                                 Find(Of CheckBox)(frm, sCheck).Checked = True
                             Next
                             For Each t In {Tuple.Create("grdMarketSegments", aSegments), Tuple.Create("grdReferralCodes", aReferrals), Tuple.Create("grdReasons", aReasons)}
                                 Dim grd = Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, t.Item1)
                                 For i As Integer = 0 To t.Item2.Length - 1 Step 2
                                     TypeRow(grd, 1, t.Item2(i), t.Item2(i + 1))
                                 Next
                             Next
                             frm.Close()
                         End Sub)
    End Function

    ''' <summary>
    ''' Management, Rates, Discount Setup: a plan code typed into the discount grid's new row: its
    ''' code, description, type (picked from its list), percentage, flat amount, weekdays and
    ''' weekends (YES/NO), tier level, accounting code (a credit room revenue code) and whether it
    ''' posts separately; Enter.
    ''' </summary>
    Public Function AddDiscountCode(ByVal frmModule As Form, ByVal sCode As String, ByVal sDescription As String, ByVal sType As String, ByVal sPercent As String,
                                    ByVal sFlat As String, ByVal sWeekdays As String, ByVal sWeekends As String, ByVal sTier As String, ByVal sAcctCode As String,
                                    ByVal sPostSeparately As String) As List(Of String)
        Dim frm As frmSetRatDis = OpenScreen(Of frmSetRatDis)(frmModule, "Management.RateDiscountSetup")
        Return Answering(Sub()
                             TypeRow(Find(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(frm, "grdDiscountCode"), 1, sCode, sDescription, sType, sPercent, sFlat, sWeekdays, sWeekends,
                                     sTier, sAcctCode, sPostSeparately)
                             frm.Close()
                         End Sub)
    End Function
#End Region

#Region "A small hotel for the desk's tests"
    Private ReadOnly mHotels As New Dictionary(Of String, String)

    ''' <summary>
    ''' The database file of a small hotel set up on the screens above from a new database, as the
    ''' desk's tests need it: the Daily Detail category REV, the room revenue code RM and its credit
    ''' RD, room type KING (RoomTypeID 1, RM) with rooms 101 and 102 (RoomIDs 1 and 2), the plan code
    ''' RACK (DiscountCodeID 1: 0 %, weekdays and weekends, tier 0, RD), the market segment sSegment,
    ''' the referral method WEB and the reason for stay VAC (IDs 1), each list required (a new
    ''' database has no defaults for them); with bRates, a season from 30 days before today to a
    ''' year on with KING at 100 a night. Made once a test run for each kind (the screens take some
    ''' seconds); each test copies it to its own folder (CopyTo) before it opens its database there.
    ''' </summary>
    Public Function SmallHotel(ByVal sSegment As String, Optional ByVal bRates As Boolean = False) As String
        Dim sKey As String = sSegment & If(bRates, "+rates", "")
        Dim sFile As String = Nothing
        If mHotels.TryGetValue(sKey, sFile) AndAlso File.Exists(sFile) Then Return sFile
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "bvsmallhotel" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sFolder)
        sFile = Path.Combine(sFolder, "BelroVan.db")
        Dim sBefore As String = Environment.GetEnvironmentVariable("BELROVAN_DB")
        Dim tMain As Type = GetType(frmMain).Assembly.GetType("BelroVan.modMain")
        Dim oNewMain As Object = tMain.GetField("NewMain", Flags).GetValue(Nothing)
        Dim bExit As Boolean = BelroVan.Controls.DesignTimeWorkaround.shouldExitConstructor
        Dim seen As New List(Of String)
        Try
            Environment.SetEnvironmentVariable("BELROVAN_DB", sFile)
            tMain.GetMethod("SetUpDi", Flags).Invoke(Nothing, Nothing)
            BelroVan.Controls.DesignTimeWorkaround.shouldExitConstructor = False
            SQLServer.Init(0, "")
            VM_Date.VM_InitDates()
            Using frm As New frmMain
                tMain.GetField("NewMain", Flags).SetValue(Nothing, frm)
                Run(frm, "SignIn", 1)
                Dim mgmt As frmManagement = OpenModule(Of frmManagement)()
                seen.AddRange(AddDailyDetailCategory(mgmt, "REV", "Revenue"))
                seen.AddRange(AddAccountingCode(mgmt, "RM", "Room", True, "Revenue", "Room", "NO", "Revenue"))
                seen.AddRange(AddAccountingCode(mgmt, "RD", "Room discount", False, "Revenue", "Room", "NO", "Revenue"))
                seen.AddRange(AddRoomType(mgmt, "KING", "King", "RM"))
                seen.AddRange(AddRooms(mgmt, "KING", "101", "102"))
                seen.AddRange(AddDiscountCode(mgmt, "RACK", "Rack", "%", "0", "", "YES", "YES", "0", "RD", "NO"))
                If bRates Then
                    Dim dToday As Date = Utility.AccountingTimeStamp().Date
                    seen.AddRange(AddSeason(mgmt, dToday.AddDays(-30), dToday.AddYears(1), "All year"))
                    seen.AddRange(SetRoomRates(mgmt, "All year", "KING", "100", "100").Where(Function(x) x <> "Rates saved."))
                End If
                mgmt.Close()
                Dim sam As frmSalesMarket = OpenModule(Of frmSalesMarket)()
                seen.AddRange(AddSalesCodes(sam, {sSegment, sSegment}, {"WEB", "Web"}, {"VAC", "Vacation"}))
                sam.Close()
            End Using
            Dim sRows As String = String.Join(",", SQLServer.ExecSQLReturnDT("SELECT (SELECT COUNT(*) FROM RoomTypeConfig WHERE RoomTypeID = 1 AND RoomType = 'KING'), " &
                                                                            "(SELECT COUNT(*) FROM Room WHERE RoomTypeID = 1 AND ((RoomID = 1 AND RoomNumber = '101') OR (RoomID = 2 AND RoomNumber = '102'))), " &
                                                                            "(SELECT COUNT(*) FROM DiscountCode WHERE DiscountCodeID = 1 AND DiscountCode = 'RACK' AND DiscountType = 1 AND DiscountPercentage = 0 AND RateTierID = 0 AND AllowWeekDay = 1 AND AllowWeekEnd = 1 AND AcctCodeID = 2 AND Active = 1), " &
                                                                            "(SELECT COUNT(*) FROM SalesMarketSegment WHERE MarketSegID = 1), (SELECT COUNT(*) FROM SalesReferralCode WHERE ReferralCodeID = 1), " &
                                                                            "(SELECT COUNT(*) FROM SalesReasonForStay WHERE ReasonCodeID = 1)", "Rows").Rows(0).ItemArray)
            If sRows <> "1,2,1,1,1,1" OrElse seen.Count > 0 Then Throw New InvalidOperationException("The small hotel's set-up (" & sRows & "): " & String.Join(" / ", seen))
        Finally
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                f.Dispose()
            Next
            SQLServer.Dispose()
            tMain.GetField("NewMain", Flags).SetValue(Nothing, oNewMain)
            BelroVan.Controls.DesignTimeWorkaround.shouldExitConstructor = bExit
            Environment.SetEnvironmentVariable("BELROVAN_DB", sBefore)
        End Try
        mHotels(sKey) = sFile
        Return sFile
    End Function

    ''' <summary>A copy of the small hotel (SmallHotel) as the database file sDatabase, which the test then opens.</summary>
    Public Sub CopyTo(ByVal sDatabase As String, ByVal sSegment As String, Optional ByVal bRates As Boolean = False)
        File.Copy(SmallHotel(sSegment, bRates), sDatabase, True)
    End Sub
#End Region

End Module
