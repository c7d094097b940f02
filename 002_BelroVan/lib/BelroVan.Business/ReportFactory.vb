Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Hands out the program's reports by name: a new report (a ReportClass, as some callers cast it) loaded from the report file
''' "&lt;name&gt;.rpt" in the Reports folder beside the program. PaperSize is SystemParam.PaperSizeID,
''' set at the start and in the property parameters screen.
''' </summary>
Partial Public Class ReportFactory

    Public Shared PaperSize As Integer = 1

    ''' <summary>The folder the report files are read from.</summary>
    Public Shared ReadOnly Property ReportFolder As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports")
        End Get
    End Property

    ''' <summary>A new report document for the report sReportName, loaded from its file.</summary>
    Public Shared Function [Get](ByVal sReportName As String, Optional ByVal bOption1 As Boolean = False, Optional ByVal bOption2 As Boolean = False) As ReportDocument
        Dim rpt As New ReportClass
        rpt.Load(Path.Combine(ReportFolder, sReportName & ".rpt"))
        Return rpt
    End Function

End Class
