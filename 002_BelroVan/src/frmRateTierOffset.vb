''' <summary>
''' A dialog that rewrites one tier row of rates on the parent rate form from another tier row,
''' adding a decimal offset. On load, both combo boxes are filled with the tiers Base and 1 to 9.
''' Clicking apply runs inside FormsInfrastructure.Execute. It first checks that the two tiers
''' differ, then parses the offset, then writes the six target text boxes, which it finds by name in
''' the parent's GroupBox3. Validation failures are thrown as CommonValidationException. The parent
''' form, kept in _parentForm, also supplies the rate parsing and formatting.
''' </summary>
Public Class frmRateTierOffset

    Private ReadOnly _parentForm As frmSetRatRoo

    Public Sub New(parentForm As frmSetRatRoo)

        _parentForm = parentForm

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Each combo binds to its own list from BuildCombobox, so their selections stay independent;
    ''' two controls bound to one list would share a single position.
    ''' </summary>
    Private Sub SetupComboBoxes()
        cboStartingTier.DataSource = BuildCombobox()
        cboStartingTier.DisplayMember = "Description"
        cboStartingTier.ValueMember = "ID"

        cboTargetTier.DataSource = BuildCombobox()
        cboTargetTier.DisplayMember = "Description"
        cboTargetTier.ValueMember = "ID"
        ' Starting tier is left on the first item, Base, so the default pair already passes the
        ' differing-tier check.
        cboTargetTier.SelectedValue = 1 ' Defaulting end with Tier 1
    End Sub

    ''' <summary>
    ''' The IDs 0 to 9 are the tier digit used in the parent's text box names, with 0 meaning Base.
    ''' </summary>
    Private Function BuildCombobox() As ArrayList
        Dim data As New ArrayList From {
            New Business.ComboArray("Base", 0),
            New Business.ComboArray("Tier 1", 1),
            New Business.ComboArray("Tier 2", 2),
            New Business.ComboArray("Tier 3", 3),
            New Business.ComboArray("Tier 4", 4),
            New Business.ComboArray("Tier 5", 5),
            New Business.ComboArray("Tier 6", 6),
            New Business.ComboArray("Tier 7", 7),
            New Business.ComboArray("Tier 8", 8),
            New Business.ComboArray("Tier 9", 9)
        }

        Return data
    End Function

    Private Sub okButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles applyButton.Click

        BelroVan.Container.FormsHelper.WithDependency(Of Helpers.FormsInfrastructure)(
            Sub(infr)
                infr.Execute(
                    Sub()
                        ' Runs before parsing, so equal tiers throw before anything is written.
                        Me.TryValidateForm()

                        Dim startingTierId As Int32 = CInt(cboStartingTier.SelectedValue)
                        Dim targetTierId As Int32 = CInt(cboTargetTier.SelectedValue)

                        Dim offsetAmount As Decimal
                        If Not Decimal.TryParse(txtOffset.Text, offsetAmount) Then
                            Throw New [Shared].Contracts.Forms.CommonValidationException("Please enter a decimal value for the offset")
                        End If

                        Me.ApplyOffsetToTier(offsetAmount, startingTierId, targetTierId)

                        ' Yes keeps the dialog open for another offset; rows already written stay
                        ' changed.
                        Dim result = MsgBox("Offset applied successfully. Do you want to offset again?", MsgBoxStyle.YesNo, "")
                        If result = MsgBoxResult.No Then
                            Me.Close()
                        End If
                    End Sub)
            End Sub)
    End Sub

    Private Sub TryValidateForm()
        If CInt(cboStartingTier.SelectedValue) = CInt(cboTargetTier.SelectedValue) Then
            Throw New [Shared].Contracts.Forms.CommonValidationException("Starting tier and target tier must not be same")
        End If
    End Sub

    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        ' Cancel does not undo rows that apply has already written to the parent.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmRateTierOffset_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetupComboBoxes()
    End Sub

    ''' <summary>
    ''' For columns 1 to 6, the box name is "txtBox" plus the tier digit plus the column, so Base
    ''' column 3 is "txtBox3" and Tier 2 column 3 is "txtBox23". A starting rate of 1.50 with offset
    ''' 0.25 gives 1.75, while a zero starting rate stays zero rather than becoming the offset.
    ''' </summary>
    Private Sub ApplyOffsetToTier(offsetAmount As Decimal, startingTierId As Int32, targetTierId As Int32)
        Enumerable.Range(1, 6).ToList().ForEach(Sub(columnIndex)
                                                    Dim startingTextBox = DirectCast(_parentForm.GroupBox3.Controls($"txtBox{BlankIfZero(startingTierId)}{columnIndex}"), TextBox)
                                                    Dim targetTextBox = DirectCast(_parentForm.GroupBox3.Controls($"txtBox{BlankIfZero(targetTierId)}{columnIndex}"), TextBox)

                                                    Dim startingRate = _parentForm.ExtractRate(startingTextBox.Text)
                                                    Dim targetRate = If(startingRate = 0, 0, startingRate + offsetAmount)
                                                    targetTextBox.Text = _parentForm.FormatRate(targetRate)
                                                End Sub)

    End Sub

    ''' <summary>
    ''' Base (0) gives an empty string, so its boxes carry no tier digit; other values convert
    ''' implicitly to their digit.
    ''' </summary>
    Private Function BlankIfZero(value As Int32) As String
        If value = 0 Then Return ""
        Return value
    End Function

End Class
