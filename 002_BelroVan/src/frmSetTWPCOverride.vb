''' <summary>The two-way channel's allocation overrides by plan code (TW_PCOverrideAlloc).</summary>
Public Class frmSetTWPCOverride
    Inherits frmSetOverrideAlloc

    ''' <summary>
    ''' Builds the base form first, then sets the window title. The rate channel's plan code screen
    ''' uses the same title, so the title alone does not tell the two channels apart.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Text = "Plan Code Allocation Overrides"
    End Sub

    ''' <summary>
    ''' These four names are the members the base class asks each subclass for. Here they give the
    ''' two-way plan code override table, its plan code ID column, and the plan code table and
    ''' column.
    ''' </summary>
    Protected Overrides ReadOnly Property OverrideTable As String = "TW_PCOverrideAlloc"
    Protected Overrides ReadOnly Property CodeIDColumn As String = "TW_PlanCodeID"
    Protected Overrides ReadOnly Property CodeTable As String = "TW_PlanCode"
    Protected Overrides ReadOnly Property CodeColumn As String = "PlanCode"

    ''' <summary>
    ''' Returns False when the dialog is cancelled, and the ByRef arguments keep what the caller
    ''' passed. The dialog opens on the single day dFrom.
    ''' </summary>
    Protected Overrides Function AskAllocations(ByVal dFrom As Date, ByRef dvCodes As DataView, ByRef dvRoomTypes As DataView,
                                                ByRef dStart As Date, ByRef iDays As Integer, ByRef iAlloc As Integer) As Boolean
        Using frm As New frmTWRatePlanAlloc
            frm.StartDate = dFrom
            frm.EndDate = dFrom
            If frm.ShowDialog() <> DialogResult.OK Then Return False
            ' All five outputs are read before End Using disposes the dialog.
            dvCodes = frm.dvPlanCode : dvRoomTypes = frm.dvRoomType : dStart = frm.dStartDate : iDays = frm.iDiff : iAlloc = frm.iAlloc
            Return True
        End Using
    End Function

End Class
