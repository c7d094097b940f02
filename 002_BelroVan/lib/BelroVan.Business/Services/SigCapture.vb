Imports System.Drawing
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services.Common

''' <summary>
''' Signature capture on a credit card lane's pin pad. The lanes (CCLane) and pads (CCPinPad)
''' are read from the database; the pad itself is a device that is not connected here, so
''' every call that talks to it fails with a "no pad connected" error.
''' </summary>
Public MustInherit Class SigCaptureBase
    Implements ISigCapture

    ''' <summary>The card processor whose pin pads this talks to.</summary>
    Protected MustOverride ReadOnly Property Processor As String

    Public Function LaneHasSigCapture(lane As String) As Boolean Implements ISigCapture.LaneHasSigCapture
        Dim o As CCLaneInfo = GetCCLaneInfo(lane)
        Return o IsNot Nothing AndAlso o.SigCapture
    End Function

    ''' <summary>The lane named lane (its TL_Lane), or Nothing.</summary>
    Public Function GetCCLaneInfo(lane As String) As CCLaneInfo Implements ISigCapture.GetCCLaneInfo
        Dim dt As DataTable = DataAccess.Current.Query("SELECT CCLaneID, TL_Lane, ClientMAC, PinPadID, SigCapture FROM CCLane WHERE TL_Lane = @p0", lane)
        If dt.Rows.Count = 0 Then Return Nothing
        Dim dr As DataRow = dt.Rows(0)
        Return New CCLaneInfo With {
            .LaneID = DataAccess.Field(Of Integer)(dr, "CCLaneID"),
            .TL_Lane = DataAccess.Field(Of String)(dr, "TL_Lane"),
            .ClientMAC = DataAccess.Field(Of String)(dr, "ClientMAC"),
            .PinPadID = DataAccess.Field(Of Integer)(dr, "PinPadID"),
            .SigCapture = DataAccess.Field(Of Boolean)(dr, "SigCapture")}
    End Function

    ''' <summary>The pin pad model pinPadId, or Nothing.</summary>
    Public Function GetPinPadInfo(pinPadId As Integer) As CCPinPad Implements ISigCapture.GetPinPadInfo
        Dim dt As DataTable = DataAccess.Current.Query("SELECT PinPadID, PinPadDesc FROM CCPinPad WHERE PinPadID = @p0", pinPadId)
        If dt.Rows.Count = 0 Then Return Nothing
        Return New CCPinPad With {.PinPadID = DataAccess.Field(Of Integer)(dt.Rows(0), "PinPadID"), .PinPadDesc = DataAccess.Field(Of String)(dt.Rows(0), "PinPadDesc")}
    End Function

    Public Function Convert3BAToImage(answer As String, pinPad As CCPinPad, format As SigImageFormat) As Image Implements ISigCapture.Convert3BAToImage
        Throw NoPad("")
    End Function

    Public Function CountPlotPoints(answer As String, format As SigImageFormat) As Integer Implements ISigCapture.CountPlotPoints
        Throw NoPad("")
    End Function

    Public Sub DisplayLines(text As String, leftButton As String, rightButton As String, lane As String, clientMac As String) Implements ISigCapture.DisplayLines
        Throw NoPad(lane)
    End Sub

    Public Sub DisplayScroll(text As String, leftButton As String, rightButton As String, lane As String, clientMac As String) Implements ISigCapture.DisplayScroll
        Throw NoPad(lane)
    End Sub

    Public Sub GetSigImage(lane As String, clientMac As String) Implements ISigCapture.GetSigImage
        Throw NoPad(lane)
    End Sub

    Private Function NoPad(ByVal sLane As String) As Exception
        Return New InvalidOperationException("No " & Processor & " signature pad is connected" & If(sLane = "", ".", " to lane " & sLane & "."))
    End Function
End Class

''' <summary>Signature capture on TransactionLink pin pads.</summary>
Public Class SigCapture_TransactionLink
    Inherits SigCaptureBase

    Protected Overrides ReadOnly Property Processor As String
        Get
            Return "TransactionLink"
        End Get
    End Property
End Class

''' <summary>Signature capture on Elavon pin pads.</summary>
Public Class SigCapture_Elavon
    Inherits SigCaptureBase

    Protected Overrides ReadOnly Property Processor As String
        Get
            Return "Elavon"
        End Get
    End Property
End Class
