' Asks for a hotelSalesPro group id, refuses ids already known to Catering, then fetches that
' group's record and exposes its fields through read-only properties. cmdOK_Click validates the
' text box and calls GetGroHSP, which gets account credentials from the first row of
' Catering.DeviceInterface_BC, requests the group, and parses the returned XML into the private
' fields. The dialog closes with OK only when a record was loaded, so callers should read the
' properties only after that result. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text
Imports BelroVan.Business

Public Class frmFroGroHSP
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' TranslateForm runs after InitializeComponent because the controls it translates exist only
    ''' once that call has built them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Translate.TranslateForm(Me)
    End Sub 'New

#End Region
#Region "public constants"
    ''' <summary>
    ''' Message texts shown by cmdOK_Click; as public instance fields they can be replaced by code
    ''' holding the form before it is shown.
    ''' </summary>
    Public m_sMsg_Please_Enter_Valid_HSP_Gr As String = "Please Enter Valid HSP GroupID!"
    Public m_sMsg_HSP_Group_already_exists As String = "HSP Group already exists!"
#End Region

#Region "Variables"
    ''' <summary>
    ''' Filled by GetGroHSP and read through the properties below; only HSPGroupID can also be set
    ''' from outside.
    ''' </summary>
    Private mintHSPGroupID As Integer = 0
    Private mstrGroupName As String = ""
    Private mstrEventName As String = ""
    Private mstrContactFName As String = ""
    Private mstrContactLName As String = ""
    ''' <summary>
    ''' A time-only literal, so each default date has the minimum Date day with a noon time until
    ''' the XML supplies a value.
    ''' </summary>
    Private mdatArrivalDate As Date = #12:00:00 PM#
    Private mdatDepartureDate As Date = #12:00:00 PM#
    Private mdatDropDate As Date = #12:00:00 PM#
    Private mintNoNights As Integer = 0
    Private mstrAddress As String = ""
    Private mstrCity As String = ""
    Private mstrState As String = ""
    Private mstrZIP As String = ""
    Private mstrPhone As String = ""
    Private mstrAreaCode As String = ""
    Private mstrCountryCode As String = ""
    Private mstrEmail As String = ""
    ''' <summary>
    ''' Becomes True only at the very end of GetGroHSP, after every field has been parsed.
    ''' </summary>
    Private mblnGroupLoaded As Boolean = False
#End Region

#Region "Properties"
    Public ReadOnly Property GroupName() As String
        Get
            Return mstrGroupName
        End Get
    End Property
    Public ReadOnly Property ArrivalDate() As Date
        Get
            Return mdatArrivalDate
        End Get
    End Property
    Public ReadOnly Property DepartureDate() As Date
        Get
            Return mdatDepartureDate
        End Get
    End Property
    Public ReadOnly Property DropDate() As Date
        Get
            Return mdatDropDate
        End Get
    End Property
    Public ReadOnly Property NoNights() As Integer
        Get
            Return mintNoNights
        End Get
    End Property
    Public ReadOnly Property EventName() As String
        Get
            Return mstrEventName
        End Get
    End Property
    Public ReadOnly Property ContactLName() As String
        Get
            Return mstrContactLName
        End Get
    End Property
    Public ReadOnly Property ContactFName()
        Get
            Return mstrContactFName
        End Get
    End Property
    Public ReadOnly Property Address() As String
        Get
            Return mstrAddress
        End Get
    End Property
    Public ReadOnly Property City() As String
        Get
            Return mstrCity
        End Get
    End Property
    Public ReadOnly Property State() As String
        Get
            Return mstrState
        End Get
    End Property
    Public ReadOnly Property ZIP() As String
        Get
            Return mstrZIP
        End Get
    End Property
    Public ReadOnly Property Phone() As String
        Get
            Return mstrPhone
        End Get
    End Property
    Public ReadOnly Property Email() As String
        Get
            Return mstrEmail
        End Get
    End Property
    Public ReadOnly Property AreaCode() As String
        Get
            Return mstrAreaCode
        End Get
    End Property
    Public ReadOnly Property CountryCode() As String
        Get
            Return mstrCountryCode
        End Get
    End Property
    ''' <summary>
    ''' Any value set here is overwritten by the id read from the XML when GetGroHSP loads a record.
    ''' </summary>
    Public Property HSPGroupID() As Integer
        Get
            Return mintHSPGroupID
        End Get
        Set(ByVal Value As Integer)
            mintHSPGroupID = Value
        End Set
    End Property
#End Region

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' OrElse keeps Val from running on non-numeric text; zero and negative numbers are
        ' rejected, and the form stays open for another try.
        If Not IsNumeric(txtHSPGroupID.Text) OrElse Val(Trim(txtHSPGroupID.Text)) <= 0 Then
            MsgBox(m_sMsg_Please_Enter_Valid_HSP_Gr)
            txtHSPGroupID.Focus()
            Exit Sub
        End If
        'Verify If Group Already Exists
        If Catering.ExistsHSPGroupID(txtHSPGroupID.Text) Then
            ' An existing group ends the dialog with Cancel instead of letting the user enter
            ' another id.
            MsgBox(m_sMsg_HSP_Group_already_exists, MsgBoxStyle.Exclamation)
            DialogResult = System.Windows.Forms.DialogResult.Cancel
        Else
            'Get Group Record
            GetGroHSP(txtHSPGroupID.Text)
            ' OK is returned only when GetGroHSP loaded the group record.
            If Not mblnGroupLoaded Then
                MsgBox(m_sMsg_Please_Enter_Valid_HSP_Gr)
                txtHSPGroupID.Focus()
                Exit Sub
            End If
            DialogResult = System.Windows.Forms.DialogResult.OK
        End If
        ' Reached from both branches; every validation failure above exits first, so the form
        ' stays open in those cases.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Every field comes from one call to oHSP.Group; an empty id, no account row, or an empty
    ''' reply returns early with mblnGroupLoaded still False.
    ''' </summary>
    Private Sub GetGroHSP(ByVal strHSPGroupID As String)
        Dim oHSP As New hotelSalesPro
        Dim strResult As String
        Dim oGroup As Xml.XmlNode
        Dim oData As DataTable
        Dim strAccountKeycode As String = ""
        Dim strAccountPC As String = ""
        Dim strAccountOpt As String = ""

        If strHSPGroupID = "" Then Exit Sub
        ' Only the first row's Keycode, PC and Opt are sent with the group id as the account
        ' credentials.
        oData = Catering.DeviceInterface_BC("")
        If oData IsNot Nothing AndAlso oData.Rows.Count > 0 Then
            strAccountKeycode = oData.Rows(0)("Keycode")
            strAccountPC = oData.Rows(0)("PC")
            strAccountOpt = oData.Rows(0)("Opt")
            oGroup = oHSP.Group(strAccountKeycode, strAccountPC, strHSPGroupID, strAccountOpt)
            ' Fields are then taken from this outer XML text with VM_Xml.GetXML, each using the
            ' "<Group>" section and the opening text of its tag.
            If Not oGroup Is Nothing AndAlso oGroup.OuterXml <> "" Then
                strResult = oGroup.OuterXml.ToString()
            Else
                strResult = "No Data Returned!"
                Exit Sub
            End If
            ' These assignments rely on implicit conversion from text, so an empty or unparsable
            ' id, or an unparsable date or night count, throws here, and nothing in this form
            ' catches it; empty dates and night counts keep their defaults.
            mintHSPGroupID = Trim(VM_Xml.GetXML(strResult, "<Group>", "<id", ">", 1, False))
            mstrEventName = Trim(VM_Xml.GetXML(strResult, "<Group>", "<name", ">", 1, False))
            Dim strField As String = Trim(VM_Xml.GetXML(strResult, "<Group>", "<date_arrival", ">", 1, False))
            If strField <> "" Then mdatArrivalDate = strField
            strField = Trim(VM_Xml.GetXML(strResult, "<Group>", "<date_departure", ">", 1, False))
            If strField <> "" Then mdatDepartureDate = strField
            strField = Trim(VM_Xml.GetXML(strResult, "<Group>", "<date_release", ">", 1, False))
            If strField <> "" Then mdatDropDate = strField
            strField = Trim(VM_Xml.GetXML(strResult, "<Group>", "<no_of_nights", ">", 1, False))
            If strField <> "" Then mintNoNights = strField
            ' The account element becomes the group name, and the contact element holds the whole
            ' contact name until it is split below.
            mstrGroupName = Trim(VM_Xml.GetXML(strResult, "<Group>", "<account", ">", 1, False))
            mstrContactFName = Trim(VM_Xml.GetXML(strResult, "<Group>", "<contact", ">", 1, False))
            mstrAddress = Trim(VM_Xml.GetXML(strResult, "<Group>", "<address", ">", 1, False))
            mstrCity = Trim(VM_Xml.GetXML(strResult, "<Group>", "<city", ">", 1, False))
            mstrState = Trim(VM_Xml.GetXML(strResult, "<Group>", "<state", ">", 1, False))
            mstrZIP = Trim(VM_Xml.GetXML(strResult, "<Group>", "<zip", ">", 1, False))
            mstrPhone = Trim(VM_Xml.GetXML(strResult, "<Group>", "<phone", ">", 1, False))
            mstrEmail = Trim(VM_Xml.GetXML(strResult, "<Group>", "<email", ">", 1, False))

            ' The phone is split on dashes: "1-555-123-4567" has upper bound 3, giving country
            ' "1", area "555" and phone "123-4567"; "555-123-4567" gives area "555" and no
            ' country.
            Dim arrPhone As String()
            arrPhone = mstrPhone.Split("-")
            Dim iUpperBound As Integer
            iUpperBound = arrPhone.GetUpperBound(0)
            ' With fewer than two dashes the phone stays whole; with four or more no branch runs,
            ' so the phone stays whole and both codes keep their current values.
            If iUpperBound < 2 Then
                mstrAreaCode = ""
                mstrCountryCode = ""
            ElseIf iUpperBound = 2 Then
                mstrCountryCode = ""
                mstrAreaCode = arrPhone(0)
                mstrPhone = arrPhone(1) & "-" & arrPhone(2)
            ElseIf iUpperBound = 3 Then
                mstrCountryCode = arrPhone(0)
                mstrAreaCode = arrPhone(1)
                mstrPhone = arrPhone(2) & "-" & arrPhone(3)
            End If

            ' The name is split on single spaces, so "Smith" alone has upper bound 0 and becomes
            ' the last name with an empty first name, and a double space adds an empty word to the
            ' count.
            Dim arrContactFName As String()
            arrContactFName = mstrContactFName.Split(" ")
            Select Case arrContactFName.GetUpperBound(0)
                Case 0 ' No First Name - Just Last Name
                    mstrContactLName = mstrContactFName
                    mstrContactFName = ""
                Case 1 ' First Name - Last Name
                    mstrContactLName = arrContactFName(1)
                    mstrContactFName = arrContactFName(0)
                Case 2 ' First Name - Last Name & Last Name
                    mstrContactLName = arrContactFName(1) & " " & arrContactFName(2)
                    mstrContactFName = arrContactFName(0)
                Case Else ' First Name Middle Name - Last Name & Last Name
                    ' The second and later words form the last name, so "Ana Maria de la
                    ' Cruz" gives first name "Ana" and last name "Maria de la Cruz".
                    mstrContactLName = String.Join(" ", arrContactFName, 1, arrContactFName.Length - 1)
                    mstrContactFName = arrContactFName(0)
            End Select
            ' Set last so that an early exit leaves it False, which makes cmdOK_Click show the
            ' invalid-id message instead of returning OK.
            mblnGroupLoaded = True
        End If
    End Sub

    ''' <summary>
    ''' Closing with Cancel tells the caller that no group data should be read.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        'Request Cancel
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The OK and Cancel buttons switch to the blue image while the mouse is over them and back to
    ''' grey when it leaves, both loaded through Translate.
    ''' </summary>
    Private Sub cmdOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
        cmdOK.Image = Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub cmdOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
        cmdOK.Image = Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub cmdCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        cmdCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        cmdCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub

End Class
