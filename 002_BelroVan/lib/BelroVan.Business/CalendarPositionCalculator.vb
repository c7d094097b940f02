Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Places a drop-down calendar right below the control (button or icon) that opened it, in the
''' coordinates of the calendar's own container, and keeps it inside that container: when there is
''' no room below it goes above the control, and it moves left when it would pass the right edge.
''' The forms read GetTop/GetLeft inside a Using block.
''' </summary>
Public Class CalendarPositionCalculator
    Implements IDisposable

    Private mOpener As Control
    Private mCalendar As Control

    Public Sub New(ByVal opener As Control, ByVal calendar As Control)
        mOpener = opener
        mCalendar = calendar
    End Sub

    ''' <summary>The opener's bounds in the calendar container's client coordinates.</summary>
    Private Function OpenerBounds() As Rectangle
        Dim container As Control = mCalendar.Parent
        If container Is Nothing OrElse mOpener.Parent Is Nothing Then Return mOpener.Bounds
        Dim screenPt As Point = mOpener.Parent.PointToScreen(mOpener.Location)
        Return New Rectangle(container.PointToClient(screenPt), mOpener.Size)
    End Function

    Public Function GetTop() As Integer
        Dim r As Rectangle = OpenerBounds()
        Dim top As Integer = r.Bottom
        If mCalendar.Parent IsNot Nothing Then
            Dim room As Integer = mCalendar.Parent.ClientSize.Height
            If top + mCalendar.Height > room AndAlso r.Top - mCalendar.Height >= 0 Then top = r.Top - mCalendar.Height
        End If
        Return Math.Max(0, top)
    End Function

    Public Function GetLeft() As Integer
        Dim r As Rectangle = OpenerBounds()
        Dim left As Integer = r.Left
        If mCalendar.Parent IsNot Nothing Then
            Dim room As Integer = mCalendar.Parent.ClientSize.Width
            If left + mCalendar.Width > room Then left = room - mCalendar.Width
        End If
        Return Math.Max(0, left)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        mOpener = Nothing
        mCalendar = Nothing
    End Sub

End Class
