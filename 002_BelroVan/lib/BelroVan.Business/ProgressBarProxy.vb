Imports System.Windows.Forms
Imports BelroVan.Shared.Contracts

''' <summary>
''' Lets a long job report its progress on a form's progress bar, from the form's thread or
''' another one.
''' </summary>
Public Class ProgressBarProxy
    Implements IProgressBar

    Private ReadOnly mBar As ProgressBar

    Public Sub New(ByVal oBar As ProgressBar)
        mBar = oBar
    End Sub

    Private Sub OnBar(ByVal a As Action)
        If mBar.InvokeRequired Then mBar.Invoke(a) Else a()
    End Sub

    Public Property Maximum As Integer Implements IProgressBar.Maximum
        Get
            Return mBar.Maximum
        End Get
        Set(ByVal value As Integer)
            OnBar(Sub() mBar.Maximum = value)
        End Set
    End Property

    Public Property Value As Integer Implements IProgressBar.Value
        Get
            Return mBar.Value
        End Get
        Set(ByVal value As Integer)
            OnBar(Sub() mBar.Value = value)
        End Set
    End Property

    Public Sub PerformStep() Implements IProgressBar.PerformStep
        OnBar(Sub() mBar.PerformStep())
    End Sub
End Class
