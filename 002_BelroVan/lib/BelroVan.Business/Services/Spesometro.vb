' Keeps the one-row Spesometro settings, the split-payment codes and the country codes and flags,
' and writes fiscal documents and invoices as semicolon-separated text files. SpesometroService
' reads and writes the settings row and inserts it with ID 1 before the first update. The two
' exporters read those settings for their thresholds, query a date range and write one line per
' document. Each export file is named after its kind and range, so exporting the same kind and
' range again overwrites the file. The split-payment methods share the SP columns with
' GetSpesometro and SaveSpesometro.
Imports System.IO
Imports System.Text
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services.Common

''' <summary>The Spesometro (Italian VAT communication) settings (table Spesometro, one row) and the split-payment accounting codes.</summary>
Public Class SpesometroService

    ''' <summary>The stored settings; empty settings when none are stored.</summary>
    Public Function GetSpesometro() As Spesometro
        ' The save methods insert a row only when the table is empty, so TOP 1 reads the settings
        ' row.
        Dim dt As DataTable = DataAccess.Current.Query("SELECT TOP 1 * FROM Spesometro")
        ' With no stored row, callers get a new Spesometro with its defaults rather than Nothing.
        If dt.Rows.Count = 0 Then Return New Spesometro()
        Dim dr As DataRow = dt.Rows(0)
        ' Thresholds and codes are read as nullable so that an unset value can stay empty; the
        ' flags are read as plain Booleans.
        Return New Spesometro With {
            .InvoiceMax = DataAccess.Field(Of Decimal?)(dr, "InvoiceMax"), .InvoiceNet = DataAccess.Field(Of Boolean)(dr, "InvoiceNet"),
            .ReceiptMax = DataAccess.Field(Of Decimal?)(dr, "ReceiptMax"), .ReceiptNet = DataAccess.Field(Of Boolean)(dr, "ReceiptNet"),
            .ReceiptExcludeCC = DataAccess.Field(Of Boolean)(dr, "ReceiptExcludeCC"),
            .CashMax = DataAccess.Field(Of Decimal?)(dr, "CashMax"), .CashNotEU = DataAccess.Field(Of Boolean)(dr, "CashNotEU"),
            .BlackListMax = DataAccess.Field(Of Decimal?)(dr, "BlackListMax"), .BlackListNet = DataAccess.Field(Of Boolean)(dr, "BlackListNet"),
            .InvComMax = DataAccess.Field(Of Decimal?)(dr, "InvComMax"), .InvComNet = DataAccess.Field(Of Boolean)(dr, "InvComNet"),
            .SP_AcctCodeID = DataAccess.Field(Of Integer?)(dr, "SP_AcctCodeID"), .SP_CreditAcctCodeID = DataAccess.Field(Of Integer?)(dr, "SP_CreditAcctCodeID")}
    End Function

    ''' <summary>Stores the settings; a code of -1 (none chosen) is stored as none.</summary>
    Public Sub SaveSpesometro(ByVal m As Spesometro)
        ' The order must match @p0 to @p12 in sCols. Flags are stored as 1/0, and CodeOrNothing
        ' stores a code of 0 or -1 as NULL.
        Dim values As Object() = {m.InvoiceMax, If(m.InvoiceNet, 1, 0), m.ReceiptMax, If(m.ReceiptNet, 1, 0), If(m.ReceiptExcludeCC, 1, 0), m.CashMax, If(m.CashNotEU, 1, 0),
                                  m.BlackListMax, If(m.BlackListNet, 1, 0), m.InvComMax, If(m.InvComNet, 1, 0), CodeOrNothing(m.SP_AcctCodeID), CodeOrNothing(m.SP_CreditAcctCodeID)}
        Dim sCols As String = "InvoiceMax = @p0, InvoiceNet = @p1, ReceiptMax = @p2, ReceiptNet = @p3, ReceiptExcludeCC = @p4, CashMax = @p5, CashNotEU = @p6, " &
                              "BlackListMax = @p7, BlackListNet = @p8, InvComMax = @p9, InvComNet = @p10, SP_AcctCodeID = @p11, SP_CreditAcctCodeID = @p12"
        ' Without this row, the first save's UPDATE, which has no WHERE, would change nothing.
        If CInt(DataAccess.Current.Scalar("SELECT COUNT(*) FROM Spesometro")) = 0 Then DataAccess.Current.Execute("INSERT INTO Spesometro (SpesometroID) VALUES (1)")
        ' The UPDATE has no WHERE, so it writes every row, which in this one-row table is the
        ' settings row.
        DataAccess.Current.Execute("UPDATE Spesometro SET " & sCols, values)
    End Sub

    ''' <summary>The threshold to store: none for 0 unless bAllowZero.</summary>
    Public Function PrepData(ByVal dValue As Decimal, ByVal bAllowZero As Boolean) As Decimal?
        ' PrepData(0, False) gives Nothing (no threshold), PrepData(0, True) gives 0, and
        ' PrepData(150, False) gives 150.
        If dValue = 0D AndAlso Not bAllowZero Then Return Nothing
        Return dValue
    End Function

    ''' <summary>The split-payment codes with the texts of the debit code iAcctCodeID.</summary>
    Public Function GetSplitPaymentConfig(ByVal iAcctCodeID As Integer) As SplitPaymentConfigInfo
        ' The debit code is the caller's, not the stored SP_AcctCodeID; only the credit code comes
        ' from the settings.
        Dim oInfo As New SplitPaymentConfigInfo With {.AcctCodeID = iAcctCodeID, .CreditAcctCodeID = GetSpesometro().SP_CreditAcctCodeID}
        Dim dt As DataTable = DataAccess.Current.Query("SELECT Description, Description2, Description3 FROM AccountingCode WHERE AcctCodeID = @p0", iAcctCodeID)
        ' An unknown code leaves the texts unset, but the codes are still returned.
        If dt.Rows.Count > 0 Then
            oInfo.AcctCodeDesc = DataAccess.Field(Of String)(dt.Rows(0), "Description")
            oInfo.AcctCodeDesc2 = DataAccess.Field(Of String)(dt.Rows(0), "Description2")
            oInfo.AcctCodeDesc3 = DataAccess.Field(Of String)(dt.Rows(0), "Description3")
        End If
        Return oInfo
    End Function

    ''' <summary>Stores the split-payment codes and writes the texts to the debit code.</summary>
    Public Sub SaveSplitPaymentConfig(ByVal oInfo As SplitPaymentConfigInfo)
        ' Nothing means nothing is stored, not even the codes.
        If oInfo Is Nothing Then Exit Sub
        ' Makes sure the settings row exists, as in SaveSpesometro.
        If CInt(DataAccess.Current.Scalar("SELECT COUNT(*) FROM Spesometro")) = 0 Then DataAccess.Current.Execute("INSERT INTO Spesometro (SpesometroID) VALUES (1)")
        ' Only the two SP columns change; the thresholds and flags keep their stored values.
        DataAccess.Current.Execute("UPDATE Spesometro SET SP_AcctCodeID = @p0, SP_CreditAcctCodeID = @p1", CodeOrNothing(oInfo.AcctCodeID), CodeOrNothing(oInfo.CreditAcctCodeID))
        ' GetValueOrDefault turns Nothing into 0, so .Value below is read only for a positive
        ' code.
        If oInfo.AcctCodeID.GetValueOrDefault() > 0 Then
            DataAccess.Current.Execute("UPDATE AccountingCode SET Description = @p0, Description2 = @p1, Description3 = @p2 WHERE AcctCodeID = @p3",
                                       oInfo.AcctCodeDesc, oInfo.AcctCodeDesc2, oInfo.AcctCodeDesc3, oInfo.AcctCodeID.Value)
        End If
    End Sub

    ''' <summary>
    ''' Nothing, 0 and -1 give Nothing (stored as NULL); 12 gives 12.
    ''' </summary>
    Private Shared Function CodeOrNothing(ByVal i As Integer?) As Object
        If i.GetValueOrDefault() <= 0 Then Return Nothing
        Return i.Value
    End Function
End Class

''' <summary>The countries with their tax-office and police codes and whether they are black-listed or in the EU (table Country).</summary>
Public Class BlackListService

    ''' <summary>
    ''' Returns every country sorted by name, with all its codes and flags.
    ''' </summary>
    Public Function GetData() As List(Of BlackListCountry)
        Dim l As New List(Of BlackListCountry)
        For Each dr As DataRow In DataAccess.Current.Query("SELECT * FROM Country ORDER BY CountryName").Rows
            l.Add(New BlackListCountry With {
                .CountryID = DataAccess.Field(Of Integer)(dr, "CountryID"), .CountryName = DataAccess.Field(Of String)(dr, "CountryName"),
                .CountryCode = DataAccess.Field(Of String)(dr, "CountryCode"), .ISOCode = DataAccess.Field(Of String)(dr, "ISOCode"),
                .IRCode = DataAccess.Field(Of String)(dr, "IRCode"), .ItalyPoliceCode = DataAccess.Field(Of String)(dr, "ItalyPoliceCode"),
                .IsBlackListed = DataAccess.Field(Of Boolean)(dr, "IsBlackListed"), .IsEU = DataAccess.Field(Of Boolean)(dr, "IsEU")})
        Next
        Return l
    End Function

    ''' <summary>Stores the editable codes and flags of a country.</summary>
    Public Sub Update(ByVal c As BlackListCountry)
        If c Is Nothing Then Exit Sub
        ' Only the tax-office and police codes and the two flags are written; the name, country
        ' code and ISO code stay as they are. An unknown CountryID changes no row.
        DataAccess.Current.Execute("UPDATE Country SET IRCode = @p0, ItalyPoliceCode = @p1, IsBlackListed = @p2, IsEU = @p3 WHERE CountryID = @p4",
                                   c.IRCode, c.ItalyPoliceCode, If(c.IsBlackListed, 1, 0), If(c.IsEU, 1, 0), c.CountryID)
    End Sub
End Class

''' <summary>
''' Writes the Spesometro or black-list communication of a date range: the fiscal documents
''' (ItalyFiscalDocument: EI invoices, ER receipts) at or above the thresholds of the settings,
''' one line each, to a text file in the Spesometro folder of the shared folder.
''' </summary>
Public Class SpesoBlackListExporter

    ''' <summary>
    ''' bSpesometro: invoices from InvoiceMax and receipts from ReceiptMax; else the documents
    ''' of guests from black-listed countries from BlackListMax. Returns the file written.
    ''' </summary>
    Public Function Export(ByVal oRange As DateRange, ByVal bSpesometro As Boolean) As String
        Dim oSettings As Spesometro = New SpesometroService().GetSpesometro()
        ' The LEFT JOINs keep documents that have no guest. Only FolioType 1 is joined to a
        ' sub-folio, so other documents get NULL guest columns and IsBlackListed 0. CONVERT(date)
        ' compares calendar days, so both ends of the range are included whatever the time.
        Dim dt As DataTable = DataAccess.Current.Query(
            "SELECT d.DocumentType, d.DocumentNumber, d.DocumentDate, d.Amount, g.LastName, g.FirstName, c.ISOCode, ISNULL(c.IsBlackListed, 0) AS IsBlackListed " &
            "FROM ItalyFiscalDocument d LEFT JOIN ReservationSubFolio s ON d.FolioType = 1 AND s.ResSubFolioID = d.SubFolioID " &
            "LEFT JOIN GuestHistory g ON g.GuestHistoryID = s.GuestHistoryID LEFT JOIN Country c ON c.CountryID = g.CountryID " &
            "WHERE d.DocumentType IN ('EI', 'ER') AND CONVERT(date, d.DocumentDate) BETWEEN CONVERT(date, @p0) AND CONVERT(date, @p1) ORDER BY d.DocumentDate, d.DocumentNumber",
            oRange.StartDate, oRange.EndDate)

        Dim sb As New StringBuilder
        For Each dr As DataRow In dt.Rows
            Dim dAmount As Decimal = DataAccess.Field(Of Decimal)(dr, "Amount")
            Dim sType As String = CStr(dr("DocumentType"))
            Dim bInclude As Boolean
            If bSpesometro Then
                ' For invoices, an empty InvoiceMax counts as 0, so every invoice with a
                ' non-negative amount is included. Receipts need ReceiptMax to be set. With
                ' InvoiceMax 3000, an EI of 3600 is in and one of 2999.99 is out.
                bInclude = If(sType = "EI", dAmount >= oSettings.InvoiceMax.GetValueOrDefault(), oSettings.ReceiptMax.HasValue AndAlso dAmount >= oSettings.ReceiptMax.Value)
            Else
                ' Only documents of guests from black-listed countries are included; an empty
                ' BlackListMax counts as 0. Documents without a guest have IsBlackListed 0, so
                ' they are left out.
                bInclude = CInt(dr("IsBlackListed")) <> 0 AndAlso dAmount >= oSettings.BlackListMax.GetValueOrDefault()
            End If
            If bInclude Then
                ' Each line is type;number;date (yyyy-MM-dd);amount;last name;first name;ISO code.
                ' The amount is always written with a dot and two decimals, so 1234.5 becomes
                ' 1234.50.
                sb.AppendLine(String.Join(";", sType, dr("DocumentNumber"), CDate(dr("DocumentDate")).ToString("yyyy-MM-dd"),
                                          dAmount.ToString("0.00", Globalization.CultureInfo.InvariantCulture),
                                          DataAccess.Field(Of String)(dr, "LastName"), DataAccess.Field(Of String)(dr, "FirstName"), DataAccess.Field(Of String)(dr, "ISOCode")))
            End If
        Next

        Dim sFolder As String = Path.Combine(Utility.VM_SharePath(), "Spesometro")
        ' CreateDirectory does nothing when the folder already exists.
        Directory.CreateDirectory(sFolder)
        ' The name is Spesometro or BlackList followed by both range dates as yyyyMMdd.
        Dim sFile As String = Path.Combine(sFolder, String.Format("{0}_{1:yyyyMMdd}_{2:yyyyMMdd}.txt", If(bSpesometro, "Spesometro", "BlackList"), oRange.StartDate, oRange.EndDate))
        ' When no document qualifies, an empty file is still written and returned.
        File.WriteAllText(sFile, sb.ToString())
        Return sFile
    End Function
End Class

''' <summary>
''' Writes the invoice communication of a date range: the invoices issued (ItalyInvoice) and/or
''' the electronic invoices (ItalyFiscalDocument EI) from the InvComMax threshold of the
''' Spesometro settings, one line each, to a text file in the Spesometro folder of the shared folder.
''' </summary>
Public Class InvoiceCommExporter

    Public Function Export(ByVal oRange As DateRange, ByVal bSendInvoice As Boolean, ByVal bSendElectronic As Boolean) As String
        ' An empty InvComMax becomes a threshold of 0. Here the SQL applies the threshold through
        ' @p2, unlike SpesoBlackListExporter, which filters in code.
        Dim dMin As Decimal = New SpesometroService().GetSpesometro().InvComMax.GetValueOrDefault()
        Dim sb As New StringBuilder
        ' Both flags may be set: invoices are written first, then electronic invoices. With
        ' neither flag set, the file is empty.
        If bSendInvoice Then
            For Each dr As DataRow In DataAccess.Current.Query(
                    "SELECT i.InvoiceNumber, i.InvoiceDate, i.InvoiceCharges, g.LastName, g.FirstName, c.ISOCode FROM ItalyInvoice i LEFT JOIN GuestHistory g ON g.GuestHistoryID = i.GuestHistoryID " &
                    "LEFT JOIN Country c ON c.CountryID = g.CountryID WHERE CONVERT(date, i.InvoiceDate) BETWEEN CONVERT(date, @p0) AND CONVERT(date, @p1) AND i.InvoiceCharges >= @p2 ORDER BY i.InvoiceDate, i.InvoiceNumber",
                    oRange.StartDate, oRange.EndDate, dMin).Rows
                ' FA marks ItalyInvoice lines and EI marks electronic ones; the receiving side
                ' tells them apart by this first field.
                AppendLine(sb, "FA", dr("InvoiceNumber"), CDate(dr("InvoiceDate")), DataAccess.Field(Of Decimal)(dr, "InvoiceCharges"), dr)
            Next
        End If
        If bSendElectronic Then
            ' ISNULL(d.Amount, 0) lets a document with no amount through when the threshold is 0.
            For Each dr As DataRow In DataAccess.Current.Query(
                    "SELECT d.DocumentNumber, d.DocumentDate, d.Amount, g.LastName, g.FirstName, c.ISOCode FROM ItalyFiscalDocument d LEFT JOIN ReservationSubFolio s ON d.FolioType = 1 AND s.ResSubFolioID = d.SubFolioID " &
                    "LEFT JOIN GuestHistory g ON g.GuestHistoryID = s.GuestHistoryID LEFT JOIN Country c ON c.CountryID = g.CountryID " &
                    "WHERE d.DocumentType = 'EI' AND CONVERT(date, d.DocumentDate) BETWEEN CONVERT(date, @p0) AND CONVERT(date, @p1) AND ISNULL(d.Amount, 0) >= @p2 ORDER BY d.DocumentDate, d.DocumentNumber",
                    oRange.StartDate, oRange.EndDate, dMin).Rows
                AppendLine(sb, "EI", dr("DocumentNumber"), CDate(dr("DocumentDate")), DataAccess.Field(Of Decimal)(dr, "Amount"), dr)
            Next
        End If
        Dim sFolder As String = Path.Combine(Utility.VM_SharePath(), "Spesometro")
        Directory.CreateDirectory(sFolder)
        ' The name does not depend on the flags, so an invoice-only export and a combined export
        ' of the same range overwrite each other.
        Dim sFile As String = Path.Combine(sFolder, String.Format("InvoiceComm_{0:yyyyMMdd}_{1:yyyyMMdd}.txt", oRange.StartDate, oRange.EndDate))
        File.WriteAllText(sFile, sb.ToString())
        Return sFile
    End Function

    ''' <summary>
    ''' Writes the same column layout as SpesoBlackListExporter's lines; the guest columns come from
    ''' dr, so both queries must select LastName, FirstName and ISOCode.
    ''' </summary>
    Private Shared Sub AppendLine(ByVal sb As StringBuilder, ByVal sType As String, ByVal oNumber As Object, ByVal dDate As Date, ByVal dAmount As Decimal, ByVal dr As DataRow)
        sb.AppendLine(String.Join(";", sType, oNumber, dDate.ToString("yyyy-MM-dd"), dAmount.ToString("0.00", Globalization.CultureInfo.InvariantCulture),
                                  DataAccess.Field(Of String)(dr, "LastName"), DataAccess.Field(Of String)(dr, "FirstName"), DataAccess.Field(Of String)(dr, "ISOCode")))
    End Sub
End Class
