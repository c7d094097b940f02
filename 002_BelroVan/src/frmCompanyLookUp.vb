Option Compare Text

Imports BelroVan.Business

Public Class frmCompanyLookUp
   Inherits System.Windows.Forms.Form

   Public m_sMsg_Company_Code As String = "Company Code"
   Public m_sMsg_Company_Name As String = "Company Name"
   ' This message is displayed if the user tries to enter a Company Name
   '   that already exists.  It asks them if they want to set their 
   '   new Company name to the name of the Company that already exists.
   Public m_sMsg_The_Company_Name_already As String = "The Company Name already exists, would you like to use it?"
   Public m_sMsg_0x21af81e1_Please_enter_the_Company_Code As String = "Please enter the Company Code"
   Public m_sMsg_0x21af5f71_Please_enter_the_Company_Name As String = "Please enter the Company Name"
   Public m_sMsg_0x023c90c5_Sales_Source_Code_Number_alread As String = "Sales Source Code Number already exists!"

   '  Used for PMS customer #24 - CRZalriTro2
   '  The SalesSource code is an 8-digit customer number.
   Private mintMaxCodeLength As Integer = 20
   '  ****************************************************************
   ' VARIABLES VISABLE OUTSIDE THE FORM

   Public blnCompanySaved As Boolean   'Set to true if the Company was saved before exiting
   'Holds the value of the Company key field
   Public iCompanyID As Integer

   'VARIABLES USED ONLY IN THIS FORM
   Dim dtCompany As DataTable

   Private mblnGridSelected As Boolean = False
   Private mblnLoading As Boolean = False

#Region "   NEW AND DISPOSE FORM CODE   "
   Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

   End Sub
   'This Constructor is used when filtering by a particular tax status
   Public Sub New(ByVal intTaxStatus As Integer, ByVal intExemptFixedFee As Integer)
      '  This form is only called from the reservation form
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

   End Sub
#Region "   Room Find   "


   Public Sub New(ByVal iAdult As Integer, ByVal iRooms As Integer, ByVal iRoomTypeID As Integer, ByVal dFrom As Date, ByVal dTo As Date)

      '   This form is only called from the reservation form
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      '********************************************************************************
      '*  
      '*  Called from the frmRoomFind when you need to book another Room for the
      '*  same operator
      '*  
      '********************************************************************************

   End Sub


#End Region

#Region "   ad   "
   Public Sub New(ByVal dt As DataTable, ByVal intEmpID As Integer)

      '   This form is only called from the reservation form
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      '********************************************************************************
      '*  
      '*  Called from the frmReservationCenter when you need to book another reservation
      '*  for the same operator
      '*  
      '********************************************************************************

   End Sub
#End Region

   Public Sub New(ByVal dt As DataTable, ByVal intEmpID As Integer, ByVal strRoom As String, ByVal intResID As Integer)

      '   This form is only called from the reservation form
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      '********************************************************************************
      '*  
      '*  Called from the frmReservationCenter when you need to book another Room
      '*  for the same operator
      '*  These call are from the Register a Party button on reservation center
      '*  
      '********************************************************************************

   End Sub

#End Region

#Region "   CONTROL CLICK EVENT CODE   "

   Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
      DialogResult = Windows.Forms.DialogResult.Cancel
      Me.Close()
   End Sub

   'Click event for the Save Button.  All Company information is edited and saved here
   Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click

      Dim rowCompany As DataRow
      Dim sSQL As String = ""
      Dim dsCompany As New DataSet
      Dim blnExists As Boolean = False
      Dim dt As DataTable

      Try

         ' Set once the user moves onto a data row of the grid. Save then returns that row instead
         ' of validating and inserting. Each grid reload clears it again.
         If mblnGridSelected Then
            ' The grid row is picked here and the dialog closes. The text boxes are not checked.
            grdCompany_DoubleClick(Nothing, Nothing)
            Exit Sub

         End If

         ' Each failed check is thrown so the Catch shows the message and keeps the dialog open.
         ' Focus is moved first so the user lands on the field at fault.
         If txtCompanyID.Text = "" Then
            txtCompanyID.Focus()
            Throw New Exception(m_sMsg_0x21af81e1_Please_enter_the_Company_Code)
         End If

         If txtCompanyName.Text = "" Then
            txtCompanyName.Focus()
            Throw New Exception(m_sMsg_0x21af5f71_Please_enter_the_Company_Name)
         End If

         ' A duplicate code stops the save before any name lookup is run.
         If Reservation.SalesSourceCodeExists(txtCompanyID.Text) Then
            ' raise invalid company code error here
            txtCompanyID.Focus()
            Throw New Exception(m_sMsg_0x023c90c5_Sales_Source_Code_Number_alread)
         End If
         'We need to look up the Company Name in the Source Codes table
         '    If it exists then they may want to use it instead of adding in a new one

         sSQL = " Select SourceCodeID, SourceCode, CompanyName From SalesSourceCode WHERE SourceActive = 1"
         ' Quotes are doubled so names such as O'Brien stay inside the SQL literal. This is an
         ' exact match, unlike the Like search used while typing.
         sSQL &= " And  CompanyName = '" & Replace(txtCompanyName.Text, "'", "''") & "'"

         dt = Globals.SQLServer.ExecSQLReturnDT(sSQL, "NewTable")
         If dt.Rows.Count > 0 Then
            blnExists = True
            ' If several active companies share the name, only the first row's id is kept. On a No
            ' answer this id is overwritten by the new record's key.
            iCompanyID = dt.Rows(0).Item("SourceCodeID")
         End If

         ' Check to see if the Company exists, and if the operator wants to use the existing one.
         Dim bSaveWithExisting As Boolean
         If blnExists Then
            Dim dlgResult As MsgBoxResult
            dlgResult = MsgBox(m_sMsg_The_Company_Name_already, MsgBoxStyle.YesNo)
            If dlgResult = MsgBoxResult.Yes Then
               bSaveWithExisting = True
            Else
               bSaveWithExisting = False
            End If
         Else
            bSaveWithExisting = False
         End If

         If bSaveWithExisting Then
            ' False with an id set means an existing company was reused, not a new one stored.
            blnCompanySaved = False
         Else

            dsCompany = Reservation.GetNewSalesSourceCode()
            rowCompany = dsCompany.Tables("SalesSourceCode").NewRow

            rowCompany.Item("SourceCode") = txtCompanyID.Text
            rowCompany.Item("CompanyName") = txtCompanyName.Text
            rowCompany.Item("SourceActive") = True

            dsCompany.Tables("SalesSourceCode").Rows.Add(rowCompany)

            dsCompany = Reservation.UpdateDataSet(dsCompany, "SalesSourceCode")
            'Assign the new value to the iCompanyID variable so other forms can access it.
            '   If it's a new record then assign the autonumber value 
            iCompanyID = dsCompany.Tables("SalesSourceCode").Rows(0).Item(0)
            blnCompanySaved = True
         End If

         DialogResult = Windows.Forms.DialogResult.OK
         Me.Close()
      Catch ex As Exception
         MsgBox(ex.Message)
         ' The Save button's designer DialogResult is OK, which would close the form. None keeps
         ' it open so the entry can be corrected.
         DialogResult = Windows.Forms.DialogResult.None

      End Try

   End Sub

#End Region
   Private Sub cmdSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.MouseEnter
      cmdSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox")
   End Sub

   Private Sub cmdSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.MouseLeave
      cmdSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
   End Sub

   Private Sub cmdCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
      cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")
   End Sub

   Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
      cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
   End Sub

   Private Sub txtCompanyName_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCompanyName.KeyUp

      Dim strSQL As String = ""

      strSQL = " Select SourceCodeID, SourceCode, CompanyName From SalesSourceCode WHERE SourceActive = 1"
      ' The typed text may appear anywhere in the name. A % or _ typed by the user also acts as a
      ' wildcard. This query runs on every key release, arrow keys included.
      strSQL &= " And  CompanyName Like '%" & Replace(txtCompanyName.Text, "'", "''") & "%'"

      dtCompany = BelroVan.Business.Globals.SQLServer.ExecSQLReturnDT(strSQL, "NewTable")

      SetupgrdCompany()
      Exit Sub

   End Sub

   Private Sub SetupgrdCompany()

      ' Rebinding fires AfterRowColChange. The flag stops that from counting as a user selection.
      mblnLoading = True

      With grdCompany
         .DataSource = dtCompany.DefaultView
         .Styles.Fixed.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
         .Styles.Fixed.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor
         .Styles.EmptyArea.BackColor = BelroVan.Business.Utility.GridCellBkgrColor
         .BackColor = BelroVan.Business.Utility.GridBkgrColor
         .ForeColor = BelroVan.Business.Utility.GridTextColor
         ' Columns follow the SELECT order: 0 is SourceCodeID (hidden, read back as the id), 1 is
         ' the code, 2 is the name. Changing the query order breaks the double-click lookup.
         .Cols.Count = dtCompany.Columns.Count
         .Cols(0).Width = 30
         .Cols(0).Visible = False
         .Cols(1).Caption = m_sMsg_Company_Code 'Company Code
         .Cols(1).Width = 170
         .Cols(2).Caption = m_sMsg_Company_Name ' Company Name
         .Cols(2).Width = 300
      End With

      mblnLoading = False
      mblnGridSelected = False

   End Sub

   Private Sub grdCompany_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCompany.DoubleClick

      If Not IsNothing(dtCompany) Then
         If dtCompany.Rows.Count > 0 Then
            ' When reached from Save the row is past the header, because selection is only flagged
            ' for r1 > 0.
            iCompanyID = grdCompany.GetData(grdCompany.Row, 0)
            txtCompanyID.Text = grdCompany.GetDataDisplay(grdCompany.Row, 1)
            txtCompanyName.Text = grdCompany.GetDataDisplay(grdCompany.Row, 2)
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
         End If
      End If

   End Sub

   Private Sub frmCompanyLookUp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

      Globals.Translate.TranslateForm(Me)
      '  Used for PMS customer #24.  The company code is 8-digits.
      If Globals.LicenseKey.CRZalriTro2 Then
         ' With this flag the code box accepts 8 characters instead of 20.
         Me.mintMaxCodeLength = 8
      End If
      Me.txtCompanyID.MaxLength = Me.mintMaxCodeLength
      ' The suggested code is requested at 8 characters, which fits either limit.
      Me.txtCompanyID.Text = Reservation.GetNewCompanyCode(8)

   End Sub

   Private Sub grdCompany_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdCompany.AfterRowColChange
      ' Row 0 is the fixed header, so clicking it does not count as choosing a company.
      If e.NewRange.r1 > 0 AndAlso mblnLoading = False Then
         mblnGridSelected = True
      End If
   End Sub
End Class
