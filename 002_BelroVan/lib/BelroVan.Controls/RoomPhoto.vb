Imports System.IO

''' <summary>
''' Shows the photo of a room: the first file RoomPhoto names for it, in the Photos folder of the share
''' (SystemParam.SharePath). Says so when the room has none or the file is missing.
''' </summary>
Public Class RoomPhoto
    Inherits Form

    Private ReadOnly miForm As Integer
    Private ReadOnly miRoomID As Integer
    Private ReadOnly msRoomNum As String

    Private ReadOnly pbPhoto As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}
    Private ReadOnly lblMessage As New Label With {.Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleCenter}
    Private ReadOnly pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 44}
    Private ReadOnly btnClose As New Buttons.SmallFormButton With {.Text = "CLOSE", .Width = 90}

    ''' <summary>iForm: the screen that asks (1 the room rack); iRoomID and sRoomNum: the room.</summary>
    Public Sub New(ByVal iForm As Integer, ByVal iRoomID As Integer, ByVal sRoomNum As String)
        MyBase.New()
        miForm = iForm
        miRoomID = iRoomID
        msRoomNum = If(sRoomNum, "")
        Text = "ROOM " & msRoomNum
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        MinimizeBox = False
        Size = New Size(520, 440)
        btnClose.Location = New Point(8, 4)
        pnlButtons.Controls.Add(btnClose)
        Controls.Add(pbPhoto)
        Controls.Add(lblMessage)
        Controls.Add(pnlButtons)
        CancelButton = btnClose
        AddHandler btnClose.Click, Sub() Close()
        If DesignTimeWorkaround.shouldExitConstructor Then Exit Sub
        LoadPhoto()
    End Sub

    ''' <summary>The full path of the room's photo, or "" when the room has none.</summary>
    Public Function PhotoFile() As String
        Dim oFile As Object = ControlData.Scalar("SELECT TOP 1 PhotoFile FROM RoomPhoto WHERE RoomID = @RoomID ORDER BY RoomPhotoID", "@RoomID", miRoomID)
        If oFile Is Nothing OrElse CStr(oFile).Trim() = "" Then Return ""
        Dim sShare As String = CStr(If(ControlData.Scalar("SELECT SharePath FROM SystemParam"), ""))
        Return Path.Combine(Path.Combine(sShare, "Photos"), CStr(oFile).Trim())
    End Function

    Private Sub LoadPhoto()
        Dim sFile As String = PhotoFile()
        lblMessage.Text = "ROOM " & msRoomNum
        If sFile = "" Then
            lblMessage.Text &= ": NO PHOTO"
        ElseIf Not File.Exists(sFile) Then
            lblMessage.Text &= ": PHOTO NOT FOUND (" & sFile & ")"
        Else
            Using fs As New FileStream(sFile, FileMode.Open, FileAccess.Read)
                pbPhoto.Image = New Bitmap(Image.FromStream(fs))
            End Using
        End If
    End Sub

End Class
