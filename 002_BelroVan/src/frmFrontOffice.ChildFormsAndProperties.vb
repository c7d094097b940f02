' Declares the front office's child-form references and a few pass-through properties. Each child
' field is WithEvents, so methods of frmFrontOffice can handle that child's events with Handles
' clauses for whichever instance is assigned. The date, group and reservation properties read or
' write the front office's own fields. Setting PBXReservationID also runs the PBX screen.
Partial Public Class frmFrontOffice
    Inherits Form


#Region "Front Office Forms MDI"
    Public Shared Property ChangeSubMenu As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
#End Region

#Region "Variables Utilizadas para Enviar Valores por Parametro de una Funcion"

    Private WithEvents NewMDISea As frmFroResResSea
    Private WithEvents NewMDIAva As frmFroResResAva
    Private WithEvents NewMDIRoo As frmFroResResRoo
    Private WithEvents NewMDIBoo As frmFroResBook
    Private WithEvents NewMDIResRat As frmFroResRat
    Private WithEvents NewMDIWait As frmFroResResWai
    Private WithEvents NewMDIGro As frmFroGro
    Private WithEvents NewMDIGroSea As frmFroGroSea
    Private WithEvents NewMDIGroRoo As frmFroGroRoo
#End Region

    Private WithEvents frmCasGue As frmFroCasGue
    Private WithEvents frmCasGro As frmFroCasGro
    Private WithEvents frmCasHou As frmFroCasHou
    Private WithEvents frmCasDet As frmFroCasDet
    Private WithEvents frmCasSea As frmFroCasSea
    Private WithEvents frmResGue As frmFroResGue
    Private WithEvents frmResRoomMembers As frmFroRoomMembers
    Private WithEvents frmRooRoo As frmFroRooRoo
    Private WithEvents frmSAMRepFor As frmSAMRepFor
    Private WithEvents frmSAMRepHist As frmSAMRepHist
    Private WithEvents frmSysInt As frmFroSysInt
    Private WithEvents frmAccNigOpeTra As frmAccNig_OpeTra
    ''' <summary>
    ''' Holds an instance separate from frmSysInt, though both are of type frmFroSysInt.
    ''' </summary>
    Private WithEvents NewMDISysInt As frmFroSysInt
    Private WithEvents frmSysIntCC As frmFroSysIntCC
    Private WithEvents NewMDIPBX As frmFroPBXArr

    Public Property PBXReservationID() As Integer
        Get
            Return miPBXReservationID
        End Get
        Set(ByVal value As Integer)
            ' The ID is stored first, so it is already in place when ResPBX_Click runs.
            miPBXReservationID = value
            ' Called with Nothing for both sender and event arguments, so the handler must not
            ' rely on either.
            ResPBX_Click(Nothing, Nothing)
        End Set
    End Property

    Public Property ArrivalDateIni() As Date
        Get
            Return ArrDateIni
        End Get
        Set(ByVal value As Date)
            ArrDateIni = value
        End Set
    End Property

    Public Property ArrivalDateEnd() As Date
        Get
            Return ArrDateEnd
        End Get
        Set(ByVal value As Date)
            ArrDateEnd = value
        End Set
    End Property

    Public Property GroID() As Integer
        Get
            Return iGroID
        End Get
        Set(ByVal value As Integer)
            iGroID = value
        End Set
    End Property

    Public ReadOnly Property LastMDIChild() As Integer
        Get
            ' Returns the enum's underlying integer, so callers compare it against FrontOffice
            ' values cast to Integer.
            Return CInt(mintLastMDIChild)
        End Get
    End Property

    ''' <summary>
    ''' Same flag that cmdBook_Click checks to block the booking screen while an unsaved new
    ''' reservation has an ID.
    ''' </summary>
    Public ReadOnly Property IsNewRes As Boolean
        Get
            Return bNewRes
        End Get
    End Property

End Class
