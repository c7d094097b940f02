Imports BelroVan.Shared.Contracts.Enums
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Contracts.Models.Management.DigitalInvoice

''' <summary>
''' The electronic-invoice element values configured for a city ledger account or a reservation:
''' one line an element (chosen from the section's elements), its value and sequence. LoadGrid
''' reads them through the service; Save writes every line through it (the service validates and
''' throws) and deletes the lines that were taken out.
''' </summary>
Public Class frmItaly_EI_CustomElements
    Inherits UserControl

    Private miOwnerId As Integer
    Private meSection As ElementSection
    Private moService As IItaly_EI_CLConfigElementService
    Private ReadOnly mdtLines As New DataTable("CustomElement")
    Private ReadOnly mlstLoaded As New List(Of CustomElementEntity)

    Private ReadOnly grdElements As New DataGridView With {.Dock = DockStyle.Fill, .AutoGenerateColumns = False, .AllowUserToAddRows = True, .AllowUserToDeleteRows = True,
                                                           .RowHeadersWidth = 24, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Private ReadOnly colElement As New DataGridViewComboBoxColumn With {.HeaderText = "ELEMENT", .DataPropertyName = "ElementId", .DisplayMember = "Name", .ValueMember = "Id", .FillWeight = 50}
    Private ReadOnly colValue As New DataGridViewTextBoxColumn With {.HeaderText = "VALUE", .DataPropertyName = "ElementValue", .FillWeight = 40}
    Private ReadOnly colSequence As New DataGridViewTextBoxColumn With {.HeaderText = "SEQ.", .DataPropertyName = "ElementSequence", .FillWeight = 10}

    Public Sub New()
        MyBase.New()
        Size = New Size(560, 300)
        mdtLines.Columns.Add("ElementId", GetType(Integer))
        mdtLines.Columns.Add("ElementValue", GetType(String))
        mdtLines.Columns.Add("ElementSequence", GetType(Integer)).DefaultValue = 1
        grdElements.Columns.AddRange(New DataGridViewColumn() {colElement, colValue, colSequence})
        Controls.Add(grdElements)
    End Sub

    ''' <summary>Shows the values of owner iOwnerId (a city ledger account or a reservation) in eSection.</summary>
    Public Sub LoadGrid(ByVal iOwnerId As Integer, ByVal eSection As ElementSection, ByVal oService As IItaly_EI_CLConfigElementService)
        miOwnerId = iOwnerId
        meSection = eSection
        moService = oService
        colElement.DataSource = oService.Elements(eSection).ToList()
        mlstLoaded.Clear()
        mdtLines.Rows.Clear()
        For Each c As CustomElementEntity In oService.Configuration(iOwnerId, eSection)
            mlstLoaded.Add(c)
            mdtLines.Rows.Add(c.ElementId, c.ElementValue, c.ElementSequence)
        Next
        mdtLines.AcceptChanges()
        grdElements.DataSource = mdtLines
    End Sub

    ''' <summary>Writes the lines through the service and deletes the ones taken out.</summary>
    Public Sub Save()
        If moService Is Nothing Then Exit Sub
        grdElements.EndEdit()
        Dim lstNow As New List(Of CustomElementEntity)
        For Each dr As DataRow In mdtLines.Rows
            If dr.RowState = DataRowState.Deleted OrElse IsDBNull(dr("ElementId")) Then Continue For
            lstNow.Add(New CustomElementEntity With {.OwnerId = miOwnerId, .Section = meSection, .ElementId = CInt(dr("ElementId")),
                                                     .ElementValue = If(IsDBNull(dr("ElementValue")), "", CStr(dr("ElementValue"))),
                                                     .ElementSequence = If(IsDBNull(dr("ElementSequence")), 1, CInt(dr("ElementSequence")))})
        Next
        For Each c As CustomElementEntity In lstNow
            moService.Save(c)
        Next
        For Each c As CustomElementEntity In mlstLoaded
            If Not lstNow.Any(Function(n) n.ElementId = c.ElementId AndAlso n.ElementSequence = c.ElementSequence) Then moService.Delete(c)
        Next
        mlstLoaded.Clear()
        mlstLoaded.AddRange(lstNow)
        mdtLines.AcceptChanges()
    End Sub

End Class
