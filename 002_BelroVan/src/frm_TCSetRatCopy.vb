' Lets the user pick a source and a destination season plus weekday and weekend confirmation and
' cancellation codes, then runs the copy when OK is pressed. The caller sets the ID properties
' before showing the form so Load can preselect those entries. Load fills every combo from a
' lookup table and puts a blank entry with ID 0 at index 0. The OK handler refuses that blank
' entry in every combo and writes the chosen IDs back into the same fields. It then runs the copy
' calls and closes with DialogResult OK, so the caller can read the final IDs from the properties.
Option Compare Text
Imports BelroVan.Shared
Imports BelroVan.Business.Utility
Imports BelroVan.Business.TravelClick
Imports BelroVan.Data.Utility
Imports Crystal = CrystalDecisions.CrystalReports.Engine
''' <summary>
''' Dialog that copies one season's yield rates into another. When ZalriTroSetup is set, it also
''' copies the season's channel settings with the chosen confirmation and cancellation codes.
''' </summary>
Public Class frm_TCSetRatCopy

#Region " Private Member Variables "
   ''' <summary>
   ''' These back the public properties: they hold preset values before Load and hold the user's
   ''' choices after a successful OK.
   ''' </summary>
   Private m_SourceSeasonID As Integer
   Private m_DestSeasonID As Integer

   ''' <summary>
   ''' These are the lists bound to cboFrom and cboTo; each list gets a blank first item with ID 0
   ''' during Load.
   ''' </summary>
   Private marrSeasonSrc As ArrayList
   Private marrSeasonDest As ArrayList

   Private m_bLoaded As Boolean
   Private m_bZalriTroSetup As Boolean
   Private m_WDConfirmID As Integer
   Private m_WEConfirmID As Integer
   Private m_WDCXLID As Integer
   Private m_WECXLID As Integer
   ''' <summary>
   ''' Each code combo gets its own list, even where two lists hold the same rows, because combos
   ''' bound to one shared list on the same form would move their selection together.
   ''' </summary>
   Private marrWDConfirm As ArrayList
   Private marrWEConfirm As ArrayList
   Private marrWDCXL As ArrayList
   Private marrWECXL As ArrayList

#End Region

#Region " Public Properties "


   ''' <summary>
   ''' When this is above zero before the form loads, cboFrom starts on that season; after OK it
   ''' holds the chosen source.
   ''' </summary>
   Public Property SourceSeasonID() As Integer
      Get
         Return m_SourceSeasonID
      End Get
      Set(ByVal Value As Integer)
         m_SourceSeasonID = Value
      End Set
   End Property
   ''' <summary>
   ''' This is only written by the OK handler; Load never uses it to preselect, so cboTo always
   ''' starts blank.
   ''' </summary>
   Public Property DestSeasonID() As Integer
      Get
         Return m_DestSeasonID
      End Get
      Set(ByVal Value As Integer)
         m_DestSeasonID = Value
      End Set
   End Property
   Public Property WDConfirmID() As Integer
      Get
         Return m_WDConfirmID
      End Get
      Set(ByVal Value As Integer)
         m_WDConfirmID = Value
      End Set
   End Property
   Public Property WEConfirmID() As Integer
      Get
         Return m_WEConfirmID
      End Get
      Set(ByVal Value As Integer)
         m_WEConfirmID = Value
      End Set
   End Property
   Public Property WDCXLID() As Integer
      Get
         Return m_WDCXLID
      End Get
      Set(ByVal Value As Integer)
         m_WDCXLID = Value
      End Set
   End Property
   Public Property WECXLID() As Integer
      Get
         Return m_WECXLID
      End Get
      Set(ByVal Value As Integer)
         m_WECXLID = Value
      End Set
   End Property
   ''' <summary>
   ''' This is read only in pbOK_Click, where it decides whether TCCopySeason runs before the rate
   ''' copy.
   ''' </summary>
   Public Property ZalriTroSetup() As Boolean
      Get
         Return m_bZalriTroSetup
      End Get
      Set(ByVal Value As Boolean)
         m_bZalriTroSetup = Value
      End Set
   End Property


#End Region

#Region " Form Load "

   Private Sub frm_TCSetRatCopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

      ' The OK button starts with the same image that MouseLeave restores.
      pbOK.Image = frmPic.pbOKBox_G.Image

      m_bLoaded = False


      marrSeasonSrc = BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "", "StartDate", True)
      ' The destination list is filtered against the source ID known at load, so with a preset
      ' source of 5 the filter is "SeasonID <> 5". Picking another source later does not rebuild
      ' this list, which is why OK also compares the two selections.
      marrSeasonDest = BuildComboArray("Season", "Description", "SeasonID", "StartDate", "", "SeasonID <> " & m_SourceSeasonID, "StartDate", True)
      ' Index 0 is the blank "nothing chosen" entry with ID 0, and the OK checks reject any
      ' SelectedIndex of 0 or less.
      marrSeasonSrc.Insert(0, New ComboArray("", 0))
      marrSeasonDest.Insert(0, New ComboArray("", 0))

      marrWDConfirm = BuildComboArray("TC_ConfirmationCode", "ConfCodeDesc", "TC_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
      marrWEConfirm = BuildComboArray("TC_ConfirmationCode", "ConfCodeDesc", "TC_ConfirmationCodeID", "ConfCode", "", "", "ConfCode", True)
      marrWDCXL = BuildComboArray("TC_CXLCode", "CodeDesc", "TC_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
      marrWECXL = BuildComboArray("TC_CXLCode", "CodeDesc", "TC_CXLCodeID", "CodeDesc", "", "", "CodeDesc", True)
      marrWDConfirm.Insert(0, New ComboArray("", 0))
      marrWEConfirm.Insert(0, New ComboArray("", 0))
      marrWDCXL.Insert(0, New ComboArray("", 0))
      marrWECXL.Insert(0, New ComboArray("", 0))

      With cboWDConfirm
         .DataSource = marrWDConfirm
         .DisplayMember = "Description"
         .ValueMember = "ID"
      End With
      With cboWEConfirm
         .DataSource = marrWEConfirm
         .DisplayMember = "Description"
         .ValueMember = "ID"
      End With
      With cboWDCXL
         .DataSource = marrWDCXL
         .DisplayMember = "Description"
         .ValueMember = "ID"
      End With
      With cboWECXL
         .DataSource = marrWECXL
         .DisplayMember = "Description"
         .ValueMember = "ID"
      End With

      With cboFrom
         .DataSource = marrSeasonSrc
         .DisplayMember = "Description"
         .ValueMember = "ID"
      End With
      With cboTo
         .DataSource = marrSeasonDest
         .DisplayMember = "Description"
         .ValueMember = "ID"
      End With

      ' Every combo is first reset to the blank entry, so only the IDs the caller preset are
      ' selected afterwards.
      cboFrom.SelectedIndex = 0
      cboTo.SelectedIndex = 0

      cboWDConfirm.SelectedIndex = 0
      cboWEConfirm.SelectedIndex = 0
      cboWDCXL.SelectedIndex = 0
      cboWECXL.SelectedIndex = 0

      ' Zero means "not preset", so only positive IDs are pushed into the combos through
      ' SelectedValue.
      If m_SourceSeasonID > 0 Then
         cboFrom.SelectedValue = m_SourceSeasonID
      End If
      If m_WDConfirmID > 0 Then
         cboWDConfirm.SelectedValue = m_WDConfirmID
      End If
      If m_WEConfirmID > 0 Then
         cboWEConfirm.SelectedValue = m_WEConfirmID
      End If
      If m_WDCXLID > 0 Then
         cboWDCXL.SelectedValue = m_WDCXLID
      End If
      If m_WECXLID > 0 Then
         cboWECXL.SelectedValue = m_WECXLID
      End If

      AddHandler cboFrom.KeyDown, AddressOf ComboKeyDown
      AddHandler cboTo.KeyDown, AddressOf ComboKeyDown

      m_bLoaded = True
   End Sub

#End Region

#Region " Command Button Events "

   Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
      DialogResult = DialogResult.Cancel
      Close()
   End Sub

   Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
      Cursor.Current = Cursors.WaitCursor

      ' A blank destination text is rejected before the index checks, with the same message.
      If Trim(cboTo.Text) = "" Then
            MsgBox("Please selected a valid Season.")
            Exit Sub
      End If

         If cboFrom.SelectedIndex <= 0 Or _
            cboTo.SelectedIndex <= 0 Then
            MsgBox("Please selected a valid Season.")
            Exit Sub
         End If
         ' Equal IDs are refused here because cboFrom can be changed after cboTo's list was
         ' filtered at load.
         If cboFrom.SelectedValue = cboTo.SelectedValue Then
            MsgBox("Seasons must be different.")
            Exit Sub
         End If

         ' All four codes must be chosen before anything is copied, whatever ZalriTroSetup is set
         ' to.
         If Trim(cboWDConfirm.Text) = "" Or cboWDConfirm.SelectedIndex <= 0 Then
            MsgBox("Please selected a valid WD Confirm")
            Exit Sub
         End If

         If Trim(cboWEConfirm.Text) = "" Or cboWEConfirm.SelectedIndex <= 0 Then
            MsgBox("Please selected a valid WE Confirm")
            Exit Sub
         End If

         If Trim(cboWDCXL.Text) = "" Or cboWDCXL.SelectedIndex <= 0 Then
            MsgBox("Please selected a valid WD CXL")
            Exit Sub
         End If

         If Trim(cboWECXL.Text) = "" Or cboWECXL.SelectedIndex <= 0 Then
            MsgBox("Please selected a valid WE CXL")
            Exit Sub
         End If

         ' Writing the selections back into the fields lets the caller read them through the
         ' properties once the dialog closes with OK.
         m_SourceSeasonID = cboFrom.SelectedValue
         m_DestSeasonID = cboTo.SelectedValue
         m_WDConfirmID = cboWDConfirm.SelectedValue
         m_WEConfirmID = cboWEConfirm.SelectedValue
         m_WDCXLID = cboWDCXL.SelectedValue
         m_WECXLID = cboWECXL.SelectedValue

      ' With ZalriTroSetup set, TCCopySeason runs first and then the same yield rate copy as the
      ' other branch, using the same pair of season IDs.
      If m_bZalriTroSetup Then
         TCCopySeason(m_SourceSeasonID, m_DestSeasonID, m_WDConfirmID, m_WEConfirmID, m_WDCXLID, m_WECXLID)
         CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)

         DialogResult = DialogResult.OK
      Else
         CopyYieldSeasonalRates(m_SourceSeasonID, m_DestSeasonID)

         DialogResult = DialogResult.OK
      End If

      Cursor.Current = Cursors.Arrow
      Close()
   End Sub

#End Region

#Region " Command Button Mouse Events "

   ''' <summary>
   ''' These handlers give the hover effect: entering a button shows one image from the shared
   ''' picture form, and leaving restores the _G image.
   ''' </summary>
   Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
      pbCancel.Image = frmSAM_pic.pbCancel_G.Image
   End Sub

   Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
      pbCancel.Image = frmSAM_pic.pbCancel_B.Image
   End Sub

   Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
      pbOK.Image = frmPic.pbOKBox_G.Image
   End Sub

   Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
      pbOK.Image = frmPic.pbOKBox.Image
   End Sub

#End Region

    Private Sub GroupBox1_Enter(sender As System.Object, e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub cboTo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboTo.SelectedIndexChanged

    End Sub
End Class
