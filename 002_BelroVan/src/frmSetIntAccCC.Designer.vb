Partial Class frmSetIntAccCC
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPacket As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtCCexp As System.Windows.Forms.TextBox
    Friend WithEvents txtCCnum As System.Windows.Forms.TextBox
    Friend WithEvents txtIPport As System.Windows.Forms.TextBox
    Friend WithEvents txtIPaddress As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFutureDays As System.Windows.Forms.TextBox
    Friend WithEvents txtPerDay As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents rbCES As System.Windows.Forms.RadioButton
    Friend WithEvents rbCFN As System.Windows.Forms.RadioButton
    Friend WithEvents rbAES As System.Windows.Forms.RadioButton
    Friend WithEvents rbAFN As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gbSettings1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPort As System.Windows.Forms.ComboBox
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cboStop As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cboData As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cboBaud As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pbUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents pbMonitor As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lstAccType As System.Windows.Forms.CheckedListBox
    Friend WithEvents txtTerminalID As System.Windows.Forms.TextBox
    Friend WithEvents txtMerchantID As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPortID As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneNum1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneNum2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtModemInit As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents txtTrack1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTrack2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtAuthCode As System.Windows.Forms.TextBox
    Friend WithEvents rbMT As System.Windows.Forms.RadioButton
End Class
