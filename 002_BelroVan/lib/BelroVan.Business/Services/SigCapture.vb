Imports System.Drawing
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services.Common

''' <summary>
''' Signature capture on a credit card lane's pin pad. The lanes (CCLane) and pads (CCPinPad)
''' are read from the database; the pads are driven through the device server (adapter PAD),
''' whose answers, the guest's presses and signature, come back through DeviceServer.ShowData as
''' "AA:MLOK00", the lane in three characters and the answer.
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

    ''' <summary>
    ''' Reads a signature in the pad's three-byte ASCII form (3BA): each pen position is three
    ''' characters of the base-64 alphabet (A-Z, a-z, 0-9, +, /), six bits each, the first nine
    ''' bits x and the last nine y; "=" lifts the pen between strokes. Elavon pads count y from
    ''' the bottom of the pad, PCCharge lanes from the top. Returns the strokes, top-down.
    ''' </summary>
    Private Shared Function ReadStrokes(ByVal answer As String, ByVal format As SigImageFormat) As List(Of List(Of Point))
        Const sDigits As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789+/"
        Dim lstStrokes As New List(Of List(Of Point))
        Dim lstStroke As New List(Of Point)
        Dim s As String = If(answer, "").Trim()
        Dim i As Integer = 0
        While i < s.Length
            If s(i) = "="c Then
                If lstStroke.Count > 0 Then lstStrokes.Add(lstStroke)
                lstStroke = New List(Of Point)
                i += 1
                Continue While
            End If
            If i + 3 > s.Length Then Throw New FormatException("The signature ends inside a point.")
            Dim iValue As Integer = 0
            For j As Integer = 0 To 2
                Dim d As Integer = sDigits.IndexOf(s(i + j))
                If d < 0 Then Throw New FormatException("The signature holds a character that is not a plot point: " & s(i + j))
                iValue = iValue * 64 + d
            Next
            Dim y As Integer = iValue And &H1FF
            If format = SigImageFormat.Elavon Then y = &H1FF - y
            lstStroke.Add(New Point(iValue >> 9, y))
            i += 3
        End While
        If lstStroke.Count > 0 Then lstStrokes.Add(lstStroke)
        Return lstStrokes
    End Function

    ''' <summary>The signature drawn in black on white, the size of the area the guest signed in.</summary>
    Public Function Convert3BAToImage(answer As String, pinPad As CCPinPad, format As SigImageFormat) As Image Implements ISigCapture.Convert3BAToImage
        Dim lstStrokes As List(Of List(Of Point)) = ReadStrokes(answer, format)
        Dim aAll As Point() = lstStrokes.SelectMany(Function(p) p).ToArray()
        If aAll.Length = 0 Then Return Nothing
        Dim iLeft As Integer = aAll.Min(Function(p) p.X) - 4
        Dim iTop As Integer = aAll.Min(Function(p) p.Y) - 4
        Dim bmp As New Bitmap(aAll.Max(Function(p) p.X) - iLeft + 5, aAll.Max(Function(p) p.Y) - iTop + 5)
        Using g As Graphics = Graphics.FromImage(bmp), oPen As New Pen(Color.Black, 2)
            g.Clear(Color.White)
            For Each lstStroke As List(Of Point) In lstStrokes
                Dim aPoints As Point() = lstStroke.Select(Function(p) New Point(p.X - iLeft, p.Y - iTop)).ToArray()
                If aPoints.Length = 1 Then
                    g.FillRectangle(Brushes.Black, aPoints(0).X, aPoints(0).Y, 2, 2)
                Else
                    g.DrawLines(oPen, aPoints)
                End If
            Next
        End Using
        Return bmp
    End Function

    ''' <summary>The number of pen positions in the signature (the screens take more than 30 as signed).</summary>
    Public Function CountPlotPoints(answer As String, format As SigImageFormat) As Integer Implements ISigCapture.CountPlotPoints
        Return ReadStrokes(answer, format).Sum(Function(p) p.Count)
    End Function

    ''' <summary>
    ''' Shows the lines of text ("|" between lines) on the lane's pad, with a button on each side
    ''' when given; the guest's press comes back through DeviceServer.ShowData.
    ''' </summary>
    Public Sub DisplayLines(text As String, leftButton As String, rightButton As String, lane As String, clientMac As String) Implements ISigCapture.DisplayLines
        SendToPad(PadLines, lane, clientMac, leftButton & "~" & rightButton & "~" & text)
    End Sub

    ''' <summary>Shows a text the guest scrolls through (the terms), with the two buttons.</summary>
    Public Sub DisplayScroll(text As String, leftButton As String, rightButton As String, lane As String, clientMac As String) Implements ISigCapture.DisplayScroll
        SendToPad(PadScroll, lane, clientMac, leftButton & "~" & rightButton & "~" & text)
    End Sub

    ''' <summary>Asks the lane's pad for the guest's signature; it comes back through DeviceServer.ShowData.</summary>
    Public Sub GetSigImage(lane As String, clientMac As String) Implements ISigCapture.GetSigImage
        SendToPad(PadSignature, lane, clientMac, "")
    End Sub

    ''' <summary>The functions of the card interface that drive a lane's pad.</summary>
    Private Const PadLines As Integer = 1
    Private Const PadScroll As Integer = 2
    Private Const PadSignature As Integer = 3

    ''' <summary>Sends "processor~lane~MAC~data" to the pads (adapter PAD) of the device server.</summary>
    Private Sub SendToPad(ByVal iFunction As Integer, ByVal sLane As String, ByVal sClientMac As String, ByVal sData As String)
        If Globals.DeviceServer.Exchange(iFunction, "PAD", Processor & "~" & sLane & "~" & sClientMac & "~" & sData, 0) Is Nothing Then
            Throw New InvalidOperationException("The " & Processor & " pin pad of lane " & sLane & " cannot be reached: the device server is not connected.")
        End If
    End Sub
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
