''' <summary>
''' A dialog whose OK button closes it only once a CFDI use is chosen in the combo box; callers then
''' read the choice through CFDI_Use, which returns the first three characters of the selected text,
''' or an empty string if nothing is selected. The OK button image turns blue while the mouse is
''' over it and grey otherwise.
''' </summary>
Public Class frmFroCasDetUoC

    Public m_sMsg_Must_select__CFDI_Use As String = "Debe seleccionarse 'Uso del CFDI'!"

    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Public ReadOnly Property CFDI_Use() As String
        Get
            If cboCFDI_Use.SelectedIndex >= 0 Then
                ' Text such as "ABCdef" yields "ABC"; Left returns the whole text if it is shorter
                ' than three characters.
                Return Microsoft.VisualBasic.Left(cboCFDI_Use.Text, 3)
            Else
                Return ""
            End If
        End Get
    End Property

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If cboCFDI_Use.SelectedIndex >= 0 Then
            Me.Close()
        Else
            ' Resetting the result keeps a modally shown form open after this click.
            Me.DialogResult = DialogResult.None
            MsgBox(m_sMsg_Must_select__CFDI_Use)
        End If

    End Sub

    Private Sub cmdOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
        cmdOK.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub cmdOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
        cmdOK.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub frmFroCasDetUoC_Load( _
        sender As Object, _
        e As EventArgs _
    ) Handles Me.Load
        ' Reuses the leave handler so the button starts with its grey image.
        cmdOK_MouseLeave(sender, e)
    End Sub
End Class
