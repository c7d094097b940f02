Partial Public Class frmFroRes

    ''' <summary>
    ''' Shows the short day names of the arrival and departure dates beside them; a date box that
    ''' holds no date leaves its label empty.
    ''' </summary>
    Private Sub DisplayDOW()
        lblDowArr.Text = If(IsDate(txtArrival.Text), Format(CDate(txtArrival.Text), "ddd"), "")
        lblDowDep.Text = If(IsDate(txtDeparture.Text), Format(CDate(txtDeparture.Text), "ddd"), "")
    End Sub

End Class
