Option Strict Off
Option Explicit On

''' <summary>The folio shown, as the tax validations of the checkout read it (Business.SubFolioValidation).</summary>
Partial Public Class frmFroCasDet
    Implements Business.ICashierFolio

    Private ReadOnly Property ICashierFolio_FolioID As Integer Implements Business.ICashierFolio.FolioID
        Get
            Return mintFolioID
        End Get
    End Property

    Private ReadOnly Property ICashierFolio_FolioType As Integer Implements Business.ICashierFolio.FolioType
        Get
            Return mintFolioType
        End Get
    End Property

End Class
