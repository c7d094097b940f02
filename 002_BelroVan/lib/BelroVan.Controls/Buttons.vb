Imports System.Drawing
Imports System.Windows.Forms

Namespace Buttons

    ''' <summary>The flat blue button of the forms, with white text. The designers set its size and text.</summary>
    Public MustInherit Class FormButton
        Inherits Button

        Public Shared ReadOnly FormBlue As Color = Color.FromArgb(59, 136, 200)

        Protected Sub New(ByVal fontSize As Single)
            MyBase.New()
            BackColor = FormBlue
            ForeColor = Color.White
            FlatStyle = FlatStyle.Flat
            FlatAppearance.BorderSize = 0
            FlatAppearance.MouseDownBackColor = FormBlue
            FlatAppearance.MouseOverBackColor = FormBlue
            Font = New Font("Verdana", fontSize)
            UseVisualStyleBackColor = False
            UseCompatibleTextRendering = True
        End Sub

    End Class

    ''' <summary>A form button for short texts (OK, SAVE, EXIT).</summary>
    Public Class SmallFormButton
        Inherits FormButton

        Public Sub New()
            MyBase.New(9.75!)
            Size = New Size(70, 36)
        End Sub

    End Class

    ''' <summary>A form button for longer texts and the main action of a form.</summary>
    Public Class LargeFormButton
        Inherits FormButton

        Public Sub New()
            MyBase.New(11.25!)
            Size = New Size(136, 36)
        End Sub

    End Class

End Namespace
