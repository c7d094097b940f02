' Drives device and interface set-up screens on a fresh database for each test. The constructor
' points BELROVAN_DB at a new temporary folder, runs the program's non-public SetUpDi by
' reflection and opens the database; Dispose closes it and deletes the folder. Tests seed tables
' with SQL, show a form, set controls found by name, and call private handlers directly. They then
' check either a reopened form or the table. Scanner and signature-pad tests steer the devices
' through environment variables, and in the scanner tests a timer answers the modal dialogs that a
' click opens, because the click does not return until they close.
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The interface set-up and device screens, opened on a new database after the program's own
''' start-up steps (its container and database), behind the licence check that hides them.
''' </summary>
<Collection("Database")>
Public Class DevicesTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test gets its own folder for the
    ''' database and any scanner or signature files.
    ''' </summary>
    Private ReadOnly mFolder As String

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvdev" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        ' Set before SetUpDi and SQLServer.Init so they can see it; the variable is process-wide,
        ' which is why the class shares the "Database" collection and does not run alongside the
        ' others in it.
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        ' SetUpDi is reached by reflection because it is not public; Invoke takes Nothing for the
        ' target because module members are Shared.
        GetType(frmSetIntAccIC).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        SQLServer.Init(0, "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The database is closed before the folder is deleted, since an open database file could
        ' stop the recursive delete.
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal frm As Form, ByVal sName As String) As T
        ' Controls.Find searches nested containers too; Single throws when no control, or more
        ' than one, has the name, so a renamed control fails the test at this point.
        Return CType(frm.Controls.Find(sName, True).Single(), T)
    End Function

    Private Shared Sub Click(ByVal frm As Form, ByVal sHandler As String)
        ' Calls the private handler with the form as sender and empty arguments, so it runs
        ' whatever the button's Enabled or Visible state; a wrong handler name makes GetMethod
        ' return Nothing and Invoke throw.
        frm.GetType().GetMethod(sHandler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {frm, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub InternetChargesSetupSavesTheProviderAndItsPostingCodeAndShowsThemWhenReopened()
        ' Seeds guest-ledger accounting code 41 so cboGstChrgs has that value to select.
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, GuestLedger, AcctTypeID, Active) VALUES (41, 'WIFI', 'Internet', 1, 1, 1)")

        Using frm As New frmSetIntAccIC
            frm.Show()
            Assert.Equal("HTNG 2008A", Find(Of CheckedListBox)(frm, "providerCheckedListBox").Items(0))
            Find(Of ComboBox)(frm, "cboGstChrgs").SelectedValue = 41
            Find(Of TextBox)(frm, "txtUsername").Text = "hotspot"
            Find(Of TextBox)(frm, "txtPassword").Text = "s3cret"
            Find(Of CheckBox)(frm, "chkAllowCash").Checked = True
            Click(frm, "pbSave_Click")
        End Using

        ' A second instance can only show what the first one saved, so each assert below checks a
        ' round trip through the database.
        Using frm As New frmSetIntAccIC
            frm.Show()
            Assert.Equal(41, Find(Of ComboBox)(frm, "cboGstChrgs").SelectedValue)
            Assert.Equal("hotspot", Find(Of TextBox)(frm, "txtUsername").Text)
            Assert.Equal("s3cret", Find(Of TextBox)(frm, "txtPassword").Text)
            Assert.True(Find(Of CheckBox)(frm, "chkAllowCash").Checked)
        End Using
    End Sub

    <Fact>
    Public Sub GenaResRoomTypeMappingSavesAChangedHotelRoomType()
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, Description, IncludeInOcc) VALUES (1, 'DBL', 'Double', 1), (2, 'KNG', 'King', 1)")
        ' GenaRes room type 7 starts mapped to hotel room type 1 (DBL).
        SQLServer.ExecSQL("INSERT INTO GR_RoomType (GR_RoomTypeID, GR_RoomType, RoomQualifier, MealCode, MaxAdults, VM_RoomTypeID) VALUES (7, 'A1D', 'STD', 'RO', 2, 1)")

        Using frm As New frm_GRSetRmType
            frm.Show()
            Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdGRRT")
            ' Row 1 is the first row below the header; column 1 holds the mapped hotel room type,
            ' changed from 1 to 2 (KNG).
            grd(1, 1) = 2
            ' AfterEdit is invoked by hand with the same row and column a user edit would give, so
            ' that the form treats the code-set cell as edited.
            frm.GetType().GetMethod("grdGRRT_AfterEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {grd, New C1.Win.C1FlexGrid.RowColEventArgs(1, 1)})
            Click(frm, "pbOK_Click")
        End Using

        Assert.Equal(2, CInt(SQLServer.ExecSQLReturnDT("SELECT VM_RoomTypeID FROM GR_RoomType WHERE GR_RoomTypeID = 7").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub GenaResPlanCodesReloadedShowNoMarketSegmentOfTheRowBefore()
        SQLServer.ExecSQL("INSERT INTO GR_PlanCode (GR_PlanCodeID, PlanCode, PlanCodeDesc, DiscountCodeID, MarketSegmentID) VALUES (1, 'MKT', 'Market', 1, 5)")

        Using frm As New frm_GRSetPlanCode
            frm.Show()
            Dim grd As C1.Win.C1FlexGrid.C1FlexGrid = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdPCode")
            ' Column 7 of the first row shows market segment 5 from the seeded plan code.
            Assert.Equal(5, grd(1, 7))
            ' A plan code saved without a market segment sorts first when the grid is reloaded.
            SQLServer.ExecSQL("INSERT INTO GR_PlanCode (GR_PlanCodeID, PlanCode, PlanCodeDesc, DiscountCodeID) VALUES (2, 'ADV', 'Advance', 2)")
            ' Reloads the same grid instance, so cells left over from the earlier load would still
            ' be visible if the reload did not clear them.
            frm.GetType().GetMethod("SetupGrid", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
            Assert.Equal("ADV", CStr(grd(1, 2)))
            ' ADV now occupies row 1 and has no market segment, so its cell must be empty rather
            ' than still holding the 5 of MKT.
            Assert.Null(grd(1, 7))
        End Using
    End Sub

    ''' <summary>
    ''' Opens a new reservation and clicks its Scan ID button with the scanner's card folder set, while a
    ''' timer answers the dialogs: the nth region prompt with the nth of sRegionButtons, a message box with
    ''' its button. Returns the reservation screen (still open) and the dialogs' names in order.
    ''' </summary>
    Private Function ScanOnNewReservation(ByVal sCards As String, ByVal seen As List(Of String), ByVal ParamArray sRegionButtons() As String) As frmFroRes
        Environment.SetEnvironmentVariable("NETSCANW_CARD_FOLDER", sCards)
        Dim frm As New frmFroRes
        Dim iRegion As Integer = 0
        ' A Windows Forms timer ticks on the UI thread, so it keeps firing inside a modal dialog's
        ' message loop while PerformClick is blocked.
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 ' The list is snapshotted with ToList because a click closes
                                 ' forms and changes OpenForms during the loop.
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot frm AndAlso x.Visible).ToList()
                                     seen.Add(f.GetType().Name)
                                     If TypeOf f Is frmScanSelectRegion Then
                                         ' Math.Min reuses the last button once the list runs out;
                                         ' with {"cmdOK", "cmdCancel"}, prompts 0, 1 and 2 get
                                         ' cmdOK, cmdCancel and cmdCancel.
                                         Find(Of Button)(f, sRegionButtons(Math.Min(iRegion, sRegionButtons.Length - 1))).PerformClick()
                                         iRegion += 1
                                     Else
                                         ' Any other dialog gets its first top-level button
                                         ' pressed.
                                         f.Controls.OfType(Of Button)().First().PerformClick()
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Try
            frm.Show()
            ' The scanner SDK's licence verifies no key here: the test begins behind that check.
            GetType(frmFroRes).GetField("mblnIDScanner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, True)
            ' Cleared so only dialogs opened by Scan ID are recorded, not any opened by Show.
            seen.Clear()
            Find(Of Button)(frm, "btnScanID").PerformClick()
        Finally
            ' Runs even if the click throws. The form is returned still open, and the caller's
            ' Using disposes it.
            tmr.Stop()
            Environment.SetEnvironmentVariable("NETSCANW_CARD_FOLDER", Nothing)
        End Try
        Return frm
    End Function

    <Fact>
    Public Sub ScanningACardFillsTheNewGuestsNameAndAddressAndKeepsTheIDsImages()
        Dim sCards As String = Path.Combine(mFolder, "scanner")
        Directory.CreateDirectory(sCards)
        ' One key=value field per line; the ZIP carries a hyphen that the form is expected to
        ' drop.
        File.WriteAllLines(Path.Combine(sCards, "card.txt"), {"NameFirst=Ann", "NameLast=Lee", "Address=12 Oak St", "City=Austin", "State=TX", "Zip=78701-1234", "Id=D1234567", "DateOfBirth=1980-04-12"})
        Using bmp As New Bitmap(40, 50)
            ' The 40×50 size is checked again on the saved photo.
            bmp.Save(Path.Combine(sCards, "face.jpg"), Imaging.ImageFormat.Jpeg)
            bmp.Save(Path.Combine(sCards, "sign.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        Dim seen As New List(Of String)

        Using frm As frmFroRes = ScanOnNewReservation(sCards, seen, "cmdOK")
            Assert.Equal({"frmScanSelectRegion"}, seen)
            Assert.Equal("Ann", Find(Of TextBox)(frm, "txtFName").Text)
            Assert.Equal("Lee", Find(Of TextBox)(frm, "txtLName").Text)
            Assert.Equal("12 Oak St", Find(Of TextBox)(frm, "txtAddr1").Text)
            Assert.Equal("Austin", Find(Of TextBox)(frm, "txtCity").Text)
            ' "78701-1234" loses its hyphen and becomes "787011234".
            Assert.Equal("787011234", Find(Of TextBox)(frm, "txtZip").Text)
            Assert.Equal(New Date(1980, 4, 12).ToLongDateString(), Find(Of TextBox)(frm, "txtBirthDate").Text)
            ' A new guest's photo and signature wait in the working folder until the guest is saved.
            Assert.Equal(New Size(40, 50), Image.FromStream(New MemoryStream(File.ReadAllBytes("ID_Pic.jpg"))).Size)
            Assert.True(File.Exists("ID_Sig.jpg"))
        End Using
    End Sub

    <Fact>
    Public Sub WithNoCardTheScannerAsksForTheCardAgainAndFillsNothing()
        Dim sCards As String = Path.Combine(mFolder, "scanner")
        Directory.CreateDirectory(sCards)
        Dim seen As New List(Of String)

        ' With no card file, the first prompt's OK leads to a second prompt, which is cancelled,
        ' giving two entries in seen.
        Using frm As frmFroRes = ScanOnNewReservation(sCards, seen, "cmdOK", "cmdCancel")
            Assert.Equal({"frmScanSelectRegion", "frmScanSelectRegion"}, seen)
            Assert.Equal("", Find(Of TextBox)(frm, "txtFName").Text)
            Assert.Equal("", Find(Of TextBox)(frm, "txtAddr1").Text)
        End Using
    End Sub

    ''' <summary>
    ''' The scanner SDK's licence verifies no key, so Scan ID takes the keyboard barcode scanner's path:
    ''' the licence's barcode text typed into frmScanDL fills the new guest's name, address, ZIP and
    ''' birth date; typed text that is no licence (no '@' header) closes the dialog and fills nothing.
    ''' </summary>
    <Fact>
    Public Sub BarcodeScannersLicenceTextFillsTheNewGuestAndOtherTextNothing()
        ' Starts with the '@' header; the values are upper case and come back unchanged, apart
        ' from the ZIP's hyphen.
        Dim sLicence As String = "@" & vbLf & ChrW(30) & vbCr & "ANSI 636015090002DL00410278ZT03190007DLDAQD1234567" & vbLf &
                                 "DCSLEE" & vbLf & "DACANN" & vbLf & "DAG12 OAK ST" & vbLf & "DAIAUSTIN" & vbLf & "DAJTX" & vbLf & "DAK78701-1234" & vbLf & "DBB04121980" & vbLf
        ' The text that is not a licence runs first, each pass on a fresh reservation screen.
        For Each sTyped As String In {"not a licence", sLicence}
            Dim tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     ' A dialog whose scanString already holds text is skipped, so
                                     ' the text is typed into each dialog only once.
                                     For Each dlg As frmScanDL In Application.OpenForms.OfType(Of frmScanDL)().Where(Function(f) f.Visible AndAlso f.scanString = "").ToList()
                                         Dim txt As TextBox = Find(Of TextBox)(dlg, "txtScanID")
                                         For Each ch As Char In sTyped
                                             ' Each character goes through the private KeyPress
                                             ' handler, the way a keyboard scanner's keystrokes
                                             ' would arrive.
                                             dlg.GetType().GetMethod("txtScanID_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg, {txt, New KeyPressEventArgs(ch)})
                                         Next
                                         dlg.lastKey = Date.Now
                                     Next
                                 End Sub
            tmr.Start()
            Using frm As New frmFroRes
                frm.Show()
                Find(Of Button)(frm, "btnScanID").PerformClick()
                ' Stopped before the next pass starts its own timer, so two timers never type into
                ' one dialog.
                tmr.Stop()
                If sTyped = sLicence Then
                    Assert.Equal({"ANN", "LEE", "12 OAK ST", "AUSTIN", "787011234", New Date(1980, 4, 12).ToLongDateString()},
                                 {"txtFName", "txtLName", "txtAddr1", "txtCity", "txtZip", "txtBirthDate"}.Select(Function(s) Find(Of TextBox)(frm, s).Text))
                Else
                    ' The concatenation is empty only if both fields stayed empty.
                    Assert.Equal("", Find(Of TextBox)(frm, "txtLName").Text & Find(Of TextBox)(frm, "txtAddr1").Text)
                End If
            End Using
        Next
    End Sub

    <Fact>
    Public Sub ASignatureSignedOnThePadIsKept()
        Dim sStrokes As String = Path.Combine(mFolder, "signature.txt")
        ' The sample stroke file sits five levels above the test output folder, under the stubs
        ' tree.
        File.Copy(Path.Combine(AppContext.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "Topaz.SigPlusNET", "sample-signature.txt"), sStrokes)
        Environment.SetEnvironmentVariable("SIGPLUS_SIGNATURE_FILE", sStrokes)
        Try
            Using frm As New frmSigCapture("")
                frm.ChargeAmount = 25
                Assert.Equal(DialogResult.OK, frm.ShowDialog())
                Dim bmp As Bitmap = CType(frm.SigImage, Bitmap)
                Assert.Equal(New Size(240, 128), bmp.Size)
                Dim iInk As Integer = 0
                For x As Integer = 0 To bmp.Width - 1
                    For y As Integer = 0 To bmp.Height - 1
                        ' Counts dark pixels, with red below 128 treated as ink.
                        If bmp.GetPixel(x, y).R < 128 Then iInk += 1
                    Next
                Next
                ' More than 100 of the 240 × 128 = 30,720 pixels must be dark, so a blank image
                ' fails.
                Assert.True(iInk > 100)
                ' The card screen stores it; the capture screen shows the stored one again.
                Using cc As New frmFroCC
                    ' The private SaveSignature is passed the bitmap and 0, and returns the stored
                    ' row's ID, which must be positive.
                    Dim iID As Integer = cc.GetType().GetMethod("SaveSignature", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cc, New Object() {bmp, 0})
                    Assert.True(iID > 0)
                    Using again As New frmSigCapture("")
                        again.CCSigCaptureID = iID
                        ' The stored image shows just by setting CCSigCaptureID, without the form
                        ' being shown.
                        Assert.Equal(New Size(240, 128), Find(Of PictureBox)(again, "pbSigDisplay").Image.Size)
                    End Using
                End Using
            End Using
        Finally
            ' Cleared in Finally so that a failed assert does not leave the pad pointed at this
            ' test's file.
            Environment.SetEnvironmentVariable("SIGPLUS_SIGNATURE_FILE", Nothing)
        End Try
    End Sub
End Class
