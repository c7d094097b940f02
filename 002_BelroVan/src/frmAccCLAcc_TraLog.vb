' Shows a read-only grid of city-ledger transaction log entries. On load, the form is translated,
' the DataSet exposed by CityLedger is bound through its TransLog table's default view, and
' grdStyle then lays out the columns by position. Widths, formats, locking and headers all assume
' the bound table has at least twelve columns, in the order the captions name. Any exception
' raised while loading is shown to the user in a message box.
Imports BelroVan.Business
Imports C1.Win.C1TrueDBGrid
Imports System.Windows.Forms

Public Class frmAccCLAcc_TraLog

  ''' <summary>
  ''' Header texts for grid columns 0 to 11, in that order. grdStyle copies them into the captions
  ''' after Globals.Translate.TranslateForm has run, so assigning these public fields before the
  ''' form loads changes the headers shown.
  ''' </summary>
  Public m_sMsg_DATE As String = "DATE"
  Public m_sMsg_TIME As String = "TIME"
  Public m_sMsg_EVENT As String = "EVENT"
  Public m_sMsg_Starting_CL_Num As String = "Starting C/L #"
  Public m_sMsg_ENDING_CL_Num As String = "ENDING C/L #"
  Public m_sMsg_Starting_Inv_Num As String = "Starting Inv #"
  Public m_sMsg_Ending_Inv_Num As String = "Ending Inv #"
  Public m_sMsg_CUT_OFF_DATE As String = "CUT OFF DATE"
  Public m_sMsg_ACCT_CODE As String = "ACCT CODE"
  Public m_sMsg_AMOUNT As String = "AMOUNT"
  Public m_sMsg_MEMBER_CODE As String = "MEMBER CODE"
  Public m_sMsg_CLERK As String = "CLERK"


  ''' <summary>
  ''' Holds the log DataSet the grid reads from. Load replaces this initial empty instance with
  ''' CityLedger.dsTransLog.
  ''' </summary>
  Private mdsTransLog As New DataSet


  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Me.Close()

  End Sub

  Private Sub frmAccCLAcc_TraLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Try
      Globals.Translate.TranslateForm(Me)


      mdsTransLog = CityLedger.dsTransLog


      ' Binding must come before grdStyle, because the display columns it indexes exist only once
      ' the grid has a data source.
      grdAcc_TraLog.DataSource = mdsTransLog.Tables("TransLog").DefaultView
      grdAcc_TraLog.DataMember = "Table"

      grdStyle()

    Catch ex As Exception
      MsgBox(ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Styles the bound grid by fixed column index, so every index from 0 to 11 must exist. A table
  ''' with fewer columns throws here, and the error reaches the Catch in Load. The widths add up to
  ''' 860 pixels: 90+90+100+60+60+60+60+80+60+80+60+60.
  ''' </summary>
  Private Sub grdStyle()
    With grdAcc_TraLog
      Dim intIndex As Integer

      .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
      .HeadingStyle.ForeColor = Utility.GridHeaderTextColor

      .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
      .BackColor = Utility.GridBkgrColor

      .Splits(0).DisplayColumns(0).Width = 90
      .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
      .Splits(0).DisplayColumns(0).Style.HorizontalAlignment = AlignHorzEnum.Center

      .Splits(0).DisplayColumns(1).Width = 90
      .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
      .Splits(0).DisplayColumns(1).Style.HorizontalAlignment = AlignHorzEnum.Center

      .Splits(0).DisplayColumns(2).Width = 100
      .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
      .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = AlignHorzEnum.Center

      .Splits(0).DisplayColumns(3).Width = 60
      .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
      .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = AlignHorzEnum.Center

      .Splits(0).DisplayColumns(4).Width = 60
      .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
      .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = AlignHorzEnum.Center

      .Splits(0).DisplayColumns(5).Width = 60
      .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
      .Splits(0).DisplayColumns(5).Style.HorizontalAlignment = AlignHorzEnum.Center

      .Splits(0).DisplayColumns(6).Width = 60
      .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
      .Splits(0).DisplayColumns(6).Style.HorizontalAlignment = AlignHorzEnum.Center

      .Splits(0).DisplayColumns(7).Width = 80
      .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
      .Splits(0).DisplayColumns(7).Style.HorizontalAlignment = AlignHorzEnum.Center

      .Splits(0).DisplayColumns(8).Width = 60
      .Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
      .Splits(0).DisplayColumns(8).Style.HorizontalAlignment = AlignHorzEnum.Center

      .Splits(0).DisplayColumns(9).Width = 80
      .Splits(0).DisplayColumns(9).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
      .Splits(0).DisplayColumns(9).Style.HorizontalAlignment = AlignHorzEnum.Center

      .Splits(0).DisplayColumns(10).Width = 60
      .Splits(0).DisplayColumns(10).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
      .Splits(0).DisplayColumns(10).Style.HorizontalAlignment = AlignHorzEnum.Center

      .Splits(0).DisplayColumns(11).Width = 60
      .Splits(0).DisplayColumns(11).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
      .Splits(0).DisplayColumns(11).Style.HorizontalAlignment = AlignHorzEnum.Center

      ' Lets long cell values wrap inside the narrow 60- to 100-pixel columns instead of being cut
      ' off.
      For Each col As C1.Win.C1TrueDBGrid.C1DisplayColumn In .Splits(0).DisplayColumns
        col.Style.WrapText = True
      Next

      ' The DATE column follows the application-wide date format, while "Short Time" and
      ' "Currency" are named formats the grid applies to the TIME and AMOUNT columns.
      .Columns(0).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat
      .Columns(1).NumberFormat = "Short Time"
      .Columns(9).NumberFormat = "Currency"

      ' The loop starts at 0, so every column, including column 0 (DATE), is locked.
      For intIndex = 0 To .Splits(0).DisplayColumns.Count - 1
        .Splits(0).DisplayColumns(intIndex).Locked = True
      Next

      ' A tall caption row gives multi-word headers such as "Starting C/L #" room to fit above
      ' 60-pixel columns.
      .Splits(0).ColumnCaptionHeight = 70

      ' Caption order must match the column order of the TransLog table, since columns are
      ' addressed only by index.
      .Columns(0).Caption = m_sMsg_DATE
      .Columns(1).Caption = m_sMsg_TIME
      .Columns(2).Caption = m_sMsg_EVENT
      .Columns(3).Caption = m_sMsg_Starting_CL_Num
      .Columns(4).Caption = m_sMsg_ENDING_CL_Num
      .Columns(5).Caption = m_sMsg_Starting_Inv_Num
      .Columns(6).Caption = m_sMsg_Ending_Inv_Num
      .Columns(7).Caption = m_sMsg_CUT_OFF_DATE
      .Columns(8).Caption = m_sMsg_ACCT_CODE
      .Columns(9).Caption = m_sMsg_AMOUNT
      .Columns(10).Caption = m_sMsg_MEMBER_CODE
      .Columns(11).Caption = m_sMsg_CLERK


    End With

  End Sub

End Class
