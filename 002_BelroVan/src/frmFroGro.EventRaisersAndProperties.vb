' Part of the frmFroGro form: it raises the form's events through overridable methods and exposes
' properties that set its editing state. Assigning Mode resets new-group flags and IDs, brings the
' panels for that mode to the front, and then always calls SwitchMode. The other properties store
' values in fields shared with the rest of the form.
Option Explicit On

Imports BelroVan.Business.Reservation
Imports Autofac
Imports BelroVan.Shared.Services

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region "Events"
    ''' <summary>
    ''' Each raiser is Protected Overridable, so a derived form can override it to intercept or
    ''' extend the event before listeners run.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

    Protected Overridable Sub ChangeResModeRaiseEvent(ByVal e As ResModeEventArgs)
        RaiseEvent ChangeResMode(Me, e)
    End Sub

    Protected Overridable Sub ChangeGuaranteeModeRaiseEvent(ByVal e As ResModeEventArgs)
        RaiseEvent ChangeGuaranteeMode(Me, e)
    End Sub

    Protected Overridable Sub sbSetGroupEditMode(ByVal e As System.EventArgs)
        RaiseEvent SetGroupEditMode(Me, e)
    End Sub
#End Region


#Region "Properties & Fields"
    Public Property Mode() As Integer
        Get
        End Get
        Set(ByVal nValue As Integer)
            ' Cleared on every assignment; only AddMode sets it back to True.
            mbNewGroup = False
            ' The four arrow images are hidden in every mode except GroupActivation, which leaves
            ' their visibility unchanged.
            If nValue <> modMain.ObjMode.GroupActivation Then
                pbArrowL.Visible = False
                pbArrowLL.Visible = False
                pbArrowR.Visible = False
                pbArrowRR.Visible = False
            End If
            ' A value that matches no case changes no panel or field here but still reaches
            ' SwitchMode.
            Select Case nValue
                Case modMain.ObjMode.AddMode
                    If mblnIsFall2013Groups Then
                        grpBWGroupInfo.BringToFront()
                    Else
                        grpComments.BringToFront()
                        grpAllocations.BringToFront()
                    End If
                    mbNewGroup = True
                    mbNewResGro = True
                    ' A new group starts with allocation ID 0, and gGroupID is copied from it so
                    ' both hold the same value.
                    miGroupAllocationID = 0
                    gGroupID = miGroupAllocationID
                    miGroupHistoryID = 0
                    miGroupSubFolioID = 0
                    msFolioNumber = "A"
                    miTaxStatus = 0
                    miExemptFixedFee = 0
                    miExemptFlatTax = 0
                    msExemptTaxReason = ""
                    miCLID = 0
                    ' When RetainScreenData is True, the text boxes keep what the user typed for
                    ' the new group.
                    If mbRetainScreenData = False Then
                        ClearTextBoxes()
                    End If
                    mdsFroResGro = Nothing
                Case modMain.ObjMode.EditMode
                    If mblnIsFall2013Groups Then
                        ' An empty group code or one of exactly four characters shows
                        ' grpBWGroupInfo; a six-character code shows comments and allocations
                        ' instead.
                        If (mstrGroupCode.Length = 0) OrElse (mstrGroupCode.Length = 4) Then
                            grpBWGroupInfo.BringToFront()
                        Else
                            grpComments.BringToFront()
                            grpAllocations.BringToFront()
                        End If
                    Else
                        grpComments.BringToFront()
                        grpAllocations.BringToFront()
                    End If
                Case modMain.ObjMode.GuestTrackingMode
                    grpComments.BringToFront()
                    grpDeposits.BringToFront()
                Case modMain.ObjMode.ChangeMode
                    grpComments.BringToFront()
                    grpMod.BringToFront()
                Case modMain.ObjMode.GroupActivation
                    grpGroupActvdetails.BringToFront()
                    btnShowExistingActv.Visible = False
                    btnReserveNewActv.Visible = True
                    btnReserveNewActv.Enabled = True
                    mintMouseRow = modMain.ActivestateColumns.ActvYear
                    mintMouseCol = modMain.ActivestateColumns.ActvNotes
            End Select
            ' Runs after the panel and field changes above, so it sees the new-group flags and IDs
            ' already reset.
            SwitchMode()
        End Set
    End Property
    Public Property ResStatus() As Integer
        Get
            Return miResStatus
        End Get
        Set(ByVal Value As Integer)
            ' The value passes through the ReservationStatus enumeration before it is stored in
            ' miResStatus.
            miResStatus = CType(Value, modMain.ReservationStatus)
        End Set
    End Property
    ''' <summary>
    ''' Together with ArrivalDateEnd, this holds an arrival date range, and each date is stored as
    ''' given.
    ''' </summary>
    Public Property ArrivalDateIni() As Date
        Get
            Return ArrDateIni
        End Get
        Set(ByVal Value As Date)
            ArrDateIni = Value
        End Set
    End Property
    Public Property RetainScreenData() As Boolean
        Get
            Return mbRetainScreenData
        End Get
        Set(ByVal Value As Boolean)
            mbRetainScreenData = Value
        End Set
    End Property
    Public Property ArrivalDateEnd() As Date
        Get
            Return ArrDateEnd
        End Get
        Set(ByVal Value As Date)
            ArrDateEnd = Value
        End Set
    End Property

#End Region

#Region "VARIABLES"

#End Region

End Class
