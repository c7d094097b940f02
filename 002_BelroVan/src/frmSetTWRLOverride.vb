''' <summary>The two-way channel's allocation overrides by rate level (TW_RLOverrideAlloc).</summary>
Public Class frmSetTWRLOverride
    Inherits frmSetOverrideAlloc

    ''' <summary>
    ''' Builds the base form first, then sets the window title, which differs from the plan code
    ''' screens' title.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Text = "Rate Level Allocation Overrides"
    End Sub

    ''' <summary>
    ''' These names point the shared base at the two-way rate level override table. The code is read
    ''' from CodeTW, a column of the shared RateLevel table, not from a two-way table.
    ''' </summary>
    Protected Overrides ReadOnly Property OverrideTable As String = "TW_RLOverrideAlloc"
    Protected Overrides ReadOnly Property CodeIDColumn As String = "RateLevelID"
    Protected Overrides ReadOnly Property CodeTable As String = "RateLevel"
    Protected Overrides ReadOnly Property CodeColumn As String = "CodeTW"

    ''' <summary>
    ''' The dialog opens on the single day dFrom. When it is cancelled this returns False and leaves
    ''' the ByRef arguments as passed.
    ''' </summary>
    Protected Overrides Function AskAllocations(ByVal dFrom As Date, ByRef dvCodes As DataView, ByRef dvRoomTypes As DataView,
                                                ByRef dStart As Date, ByRef iDays As Integer, ByRef iAlloc As Integer) As Boolean
        Using frm As New frmTWRateLevelAlloc
            frm.StartDate = dFrom
            frm.EndDate = dFrom
            If frm.ShowDialog() <> DialogResult.OK Then Return False
            ' The codes come from dvRLCode, the rate level dialog's name for the view, not from
            ' dvPlanCode.
            dvCodes = frm.dvRLCode : dvRoomTypes = frm.dvRoomType : dStart = frm.dStartDate : iDays = frm.iDiff : iAlloc = frm.iAlloc
            Return True
        End Using
    End Function

End Class
