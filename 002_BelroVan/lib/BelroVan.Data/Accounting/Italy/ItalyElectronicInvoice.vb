' Stores and checks the Italian electronic-invoice setup: the property-wide settings and the
' per-city-ledger settings as name/value rows converted through EiConfigTableMapper, the catalogue
' of invoice elements, and element values attached to accounting codes or to the owners of a
' section. Every read and write goes through DataAccess.Current with positional @p0 parameters.
' Before inserting, both element-value services count the existing rows that use the same sequence
' for that owner, then pass this flag with the value to ElementValueValidator.Check. Check loads
' the element from the catalogue and throws a ValidationException on any broken rule, so a row is
' inserted only after it passes. Settings are saved with an update-or-insert for each name, so
' saving again overwrites instead of duplicating.
Imports FluentValidation
Imports BelroVan.Data.Common
Imports BelroVan.Data.Mapper
Imports BelroVan.Shared.Contracts.Enums
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models.Management.DigitalInvoice
Imports BelroVan.Shared.Services.Common

Namespace Accounting.Italy

    ''' <summary>The property's electronic-invoice settings, kept as name/value rows in ItalyEI_Config.</summary>
    Public Class ItalyElectronicInvoiceConfig
        Implements IItalyElectronicInvoiceConfigService

        ''' <summary>
        ''' Converts the Name/Value result into a configuration model, and a model back into
        ''' key/value pairs for saving.
        ''' </summary>
        Private ReadOnly _mapper As EiConfigTableMapper

        Public Sub New(mapper As EiConfigTableMapper)
            _mapper = mapper
        End Sub

        Public Function Retrieve() As ElectronicInvoiceConfig
            ' The whole table makes up the configuration, and the mapper builds the model from its
            ' rows.
            Return _mapper.ToModel(Of ElectronicInvoiceConfig)(DataAccess.Current.Query("SELECT Name, Value FROM ItalyEI_Config"))
        End Function

        Public Function Configuration() As ElectronicInvoiceConfig Implements IItalyElectronicInvoiceConfigService.Configuration
            Return Retrieve()
        End Function

        Public Sub Save(config As ElectronicInvoiceConfig) Implements IItalyElectronicInvoiceConfigService.Save
            ' Each pair gets its own update-or-insert statement, so a name not yet stored gains a
            ' row on its first save and a name already stored is overwritten.
            For Each pair In _mapper.ToRows(config)
                DataAccess.Current.Execute("IF EXISTS (SELECT 1 FROM ItalyEI_Config WHERE Name = @p0) UPDATE ItalyEI_Config SET Value = @p1 WHERE Name = @p0 " &
                                           "ELSE INSERT INTO ItalyEI_Config (Name, Value) VALUES (@p0, @p1)", pair.Key, pair.Value)
            Next
        End Sub
    End Class

    ''' <summary>The city ledger accounts' electronic-invoice settings, name/value rows per account in ItalyEI_CLConfig.</summary>
    Public Class ItalyElectronicInvoiceCLConfig
        Implements IItalyElectronicInvoiceCLConfigService

        Private ReadOnly _mapper As EiConfigTableMapper

        Public Sub New(mapper As EiConfigTableMapper)
            _mapper = mapper
        End Sub

        Public Function Configuration(cityLedgerId As Integer) As CityLedgerConfig Implements IItalyElectronicInvoiceCLConfigService.Configuration
            ' Reads only the rows of this city ledger account.
            Dim config As CityLedgerConfig = _mapper.ToModel(Of CityLedgerConfig)(DataAccess.Current.Query("SELECT Name, Value FROM ItalyEI_CLConfig WHERE CLID = @p0", cityLedgerId))
            ' The account id is not stored as a setting row, so it is set from the argument after
            ' mapping.
            config.CityLedgerId = cityLedgerId
            Return config
        End Function

        Public Sub Save(config As CityLedgerConfig) Implements IItalyElectronicInvoiceCLConfigService.Save
            For Each pair In _mapper.ToRows(config)
                ' CityLedgerId is the row key (the CLID column), not a setting, so it is skipped
                ' instead of being saved as its own Name row.
                If pair.Key = NameOf(CityLedgerConfig.CityLedgerId) Then Continue For
                DataAccess.Current.Execute("IF EXISTS (SELECT 1 FROM ItalyEI_CLConfig WHERE CLID = @p0 AND Name = @p1) UPDATE ItalyEI_CLConfig SET Value = @p2 WHERE CLID = @p0 AND Name = @p1 " &
                                           "ELSE INSERT INTO ItalyEI_CLConfig (CLID, Name, Value) VALUES (@p0, @p1, @p2)", config.CityLedgerId, pair.Key, pair.Value)
            Next
        End Sub
    End Class

    ''' <summary>The elements of the electronic invoice (table ItalyEI_Element).</summary>
    Public Class ItalyElectronicInvoiceElements
        Implements IItalyElectronicInvoiceElementService

        Public Function Retrieve() As IEnumerable(Of ElectronicInvoiceElement) Implements IItalyElectronicInvoiceElementService.Retrieve
            ' Returns the full catalogue ordered by Code; Section is cast to ElementSection, and
            ' IsNumeric is stored as an integer where any non-zero value counts as numeric.
            Return DataAccess.Current.Query("SELECT ElementID, Code, Name, Section, MaximumLength, IsNumeric FROM ItalyEI_Element ORDER BY Code").Rows.Cast(Of DataRow)().
                Select(Function(dr) New ElectronicInvoiceElement With {
                    .Id = DataAccess.Field(Of Integer)(dr, "ElementID"),
                    .Code = DataAccess.Field(Of String)(dr, "Code"),
                    .Name = DataAccess.Field(Of String)(dr, "Name"),
                    .Section = CType(DataAccess.Field(Of Integer)(dr, "Section"), ElementSection),
                    .MaximumLength = DataAccess.Field(Of Integer)(dr, "MaximumLength"),
                    .IsNumeric = DataAccess.Field(Of Integer)(dr, "IsNumeric") <> 0}).ToList()
        End Function
    End Class

    ''' <summary>
    ''' The rules a configured element value must meet: a value, no longer than the element allows,
    ''' numeric where the element is, and a sequence number not used twice for the same owner.
    ''' </summary>
    Public Class ElementValueValidator
        Inherits AbstractValidator(Of ElementValueValidator.Candidate)

        ''' <summary>
        ''' The input the rules check: the element found by id (Nothing when the id is unknown), the
        ''' value entered, its sequence, and whether that sequence is already used for the same
        ''' owner.
        ''' </summary>
        Public Class Candidate
            Public Property Element As ElectronicInvoiceElement
            Public Property Value As String
            Public Property Sequence As Integer
            Public Property SequenceTaken As Boolean
        End Class

        Public Sub New()
            RuleFor(Function(c) c.Element).NotNull().WithMessage("The element does not exist.")
            RuleFor(Function(c) c.Value).NotEmpty().WithMessage("A value is required.")
            ' The length rule is skipped when the element is missing, because the NotNull rule
            ' already reports that, and when MaximumLength is 0 or less, which allows any length;
            ' with MaximumLength 4, "12345" fails and "1234" passes.
            RuleFor(Function(c) c.Value).Must(Function(c, v) c.Element Is Nothing OrElse c.Element.MaximumLength <= 0 OrElse If(v, "").Length <= c.Element.MaximumLength).
                WithMessage(Function(c) $"The value is longer than {c.Element.MaximumLength} characters.")
            ' Numbers are parsed with the invariant culture and NumberStyles.Number, so "1234.50"
            ' passes and "abc" fails; an empty value is left to the NotEmpty rule, so it is not
            ' reported twice.
            RuleFor(Function(c) c.Value).Must(Function(c, v) c.Element Is Nothing OrElse Not c.Element.IsNumeric OrElse String.IsNullOrEmpty(v) OrElse Decimal.TryParse(v, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, Nothing)).
                WithMessage("The value must be numeric.")
            RuleFor(Function(c) c.Sequence).GreaterThan(0).WithMessage("The order must be greater than 0.")
            ' The validator does not query for duplicates; it only reports the flag the caller
            ' worked out.
            RuleFor(Function(c) c.SequenceTaken).Equal(False).WithMessage("The order is already used.")
        End Sub

        Public Shared Sub Check(elementId As Integer, value As String, sequence As Integer, sequenceTaken As Boolean)
            ' Loads the whole catalogue to find one element; an unknown id leaves Element as
            ' Nothing, which the first rule reports.
            Dim element As ElectronicInvoiceElement = New ItalyElectronicInvoiceElements().Retrieve().FirstOrDefault(Function(e) e.Id = elementId)
            Dim c As New Candidate With {.Element = element, .Value = value, .Sequence = sequence, .SequenceTaken = sequenceTaken}
            Dim result = New ElementValueValidator().Validate(c)
            ' Every broken rule goes into one exception; on success nothing happens and the caller
            ' goes on to insert.
            If Not result.IsValid Then Throw New ValidationException(result.Errors)
        End Sub
    End Class

    ''' <summary>The element values of the accounting codes (table ItalyEI_AcctCodeElement).</summary>
    Public Class ItalyElectronicInvoiceACConfig
        Implements IItalyElectronicInvoiceACConfigService

        Public Function Configuration(acctCodeId As Integer) As IEnumerable(Of AccountingConfigEntity) Implements IItalyElectronicInvoiceACConfigService.Configuration
            ' Returns one accounting code's values in sequence order.
            Return DataAccess.Current.Query("SELECT AcctCodeID, ElementID, ElementValue, ElementSequence FROM ItalyEI_AcctCodeElement WHERE AcctCodeID = @p0 ORDER BY ElementSequence", acctCodeId).Rows.Cast(Of DataRow)().
                Select(Function(dr) New AccountingConfigEntity With {
                    .AcctCodeId = DataAccess.Field(Of Integer)(dr, "AcctCodeID"),
                    .ElementId = DataAccess.Field(Of Integer)(dr, "ElementID"),
                    .ElementValue = DataAccess.Field(Of String)(dr, "ElementValue"),
                    .ElementSequence = DataAccess.Field(Of Integer)(dr, "ElementSequence")}).ToList()
        End Function

        Public Sub Save(config As AccountingConfigEntity) Implements IItalyElectronicInvoiceACConfigService.Save
            ' A sequence counts as taken when any element of this accounting code already uses it,
            ' whatever its ElementID, so within one code each sequence can hold only one element.
            Dim taken As Boolean = CInt(DataAccess.Current.Scalar("SELECT COUNT(*) FROM ItalyEI_AcctCodeElement WHERE AcctCodeID = @p0 AND ElementSequence = @p1", config.AcctCodeId, config.ElementSequence)) > 0
            ElementValueValidator.Check(config.ElementId, config.ElementValue, config.ElementSequence, taken)
            ' Save always inserts, so changing a stored value means Delete and then Save, because
            ' a second Save with the same sequence fails the check.
            DataAccess.Current.Execute("INSERT INTO ItalyEI_AcctCodeElement (AcctCodeID, ElementID, ElementValue, ElementSequence) VALUES (@p0, @p1, @p2, @p3)",
                                       config.AcctCodeId, config.ElementId, config.ElementValue, config.ElementSequence)
        End Sub

        Public Sub Delete(config As AccountingConfigEntity) Implements IItalyElectronicInvoiceACConfigService.Delete
            ' The code, the element and the sequence must all match; if any differs, nothing is
            ' deleted.
            DataAccess.Current.Execute("DELETE FROM ItalyEI_AcctCodeElement WHERE AcctCodeID = @p0 AND ElementID = @p1 AND ElementSequence = @p2",
                                       config.AcctCodeId, config.ElementId, config.ElementSequence)
        End Sub
    End Class

    ''' <summary>The element values of city ledger accounts and reservations (table ItalyEI_CustomElement).</summary>
    Public Class ItalyEI_CLConfigElement
        Implements IItaly_EI_CLConfigElementService

        Public Function Elements(section As ElementSection) As IEnumerable(Of ElectronicInvoiceElement) Implements IItaly_EI_CLConfigElementService.Elements
            ' Filters the full catalogue in memory down to the section's elements.
            Return New ItalyElectronicInvoiceElements().Retrieve().Where(Function(e) e.Section = section).ToList()
        End Function

        Public Function Configuration(ownerId As Integer, section As ElementSection) As IEnumerable(Of CustomElementEntity) Implements IItaly_EI_CLConfigElementService.Configuration
            ' Section is stored as its integer value, so the enum is converted to Integer for the
            ' query and back when mapping.
            Return DataAccess.Current.Query("SELECT OwnerID, Section, ElementID, ElementValue, ElementSequence FROM ItalyEI_CustomElement WHERE OwnerID = @p0 AND Section = @p1 ORDER BY ElementSequence", ownerId, CInt(section)).Rows.Cast(Of DataRow)().
                Select(Function(dr) New CustomElementEntity With {
                    .OwnerId = DataAccess.Field(Of Integer)(dr, "OwnerID"),
                    .Section = CType(DataAccess.Field(Of Integer)(dr, "Section"), ElementSection),
                    .ElementId = DataAccess.Field(Of Integer)(dr, "ElementID"),
                    .ElementValue = DataAccess.Field(Of String)(dr, "ElementValue"),
                    .ElementSequence = DataAccess.Field(Of Integer)(dr, "ElementSequence")}).ToList()
        End Function

        Public Sub Save(config As CustomElementEntity) Implements IItaly_EI_CLConfigElementService.Save
            ' Uses the same duplicate check as for accounting codes, but limited to owner and
            ' section, so one owner may reuse a sequence in another section.
            Dim taken As Boolean = CInt(DataAccess.Current.Scalar("SELECT COUNT(*) FROM ItalyEI_CustomElement WHERE OwnerID = @p0 AND Section = @p1 AND ElementSequence = @p2", config.OwnerId, CInt(config.Section), config.ElementSequence)) > 0
            ElementValueValidator.Check(config.ElementId, config.ElementValue, config.ElementSequence, taken)
            DataAccess.Current.Execute("INSERT INTO ItalyEI_CustomElement (OwnerID, Section, ElementID, ElementValue, ElementSequence) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                       config.OwnerId, CInt(config.Section), config.ElementId, config.ElementValue, config.ElementSequence)
        End Sub

        Public Sub Delete(config As CustomElementEntity) Implements IItaly_EI_CLConfigElementService.Delete
            DataAccess.Current.Execute("DELETE FROM ItalyEI_CustomElement WHERE OwnerID = @p0 AND Section = @p1 AND ElementID = @p2 AND ElementSequence = @p3",
                                       config.OwnerId, CInt(config.Section), config.ElementId, config.ElementSequence)
        End Sub
    End Class

End Namespace
