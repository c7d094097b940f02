' Shows the .bmp and .jpg files in a photo folder as thumbnails with checkboxes, ticks those named
' in a semicolon-separated list, and on OK rebuilds that list from the ticked items. Callers set
' RoomTypeImages and PhotoPath before the form loads. Load then calls SetUpPhotos, which sorts the
' incoming names so that AddListItems can binary-search them for each file. An edit flag set by
' ItemCheck decides whether OK rewrites the list. Option Compare Text makes the string comparisons
' here case-insensitive.
Option Compare Text

Imports System.IO
Imports BelroVan.Business

Public Class frmSetRoomTypeImages
    Public m_sMsg_0x371125cf_AVAILABLE_PHOTOS As String = "AVAILABLE PHOTOS"

    Private mRoomTypeID As Integer
    Private mRoomTypeImages As String
    Private mdtRoomTypeImages As DataTable
    Private mPhotoPath As String
    ''' <summary>
    ''' Becomes True on any checkbox toggle and is never reset. It is what tells cmdOK_Click whether
    ''' the selection must be rebuilt.
    ''' </summary>
    Private mblnUserEditedRoomTypeImages As Boolean = False

    Public Sub New(ByVal intRoomTypeID As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mRoomTypeID = intRoomTypeID
        Globals.Translate.TranslateForm(Me)
    End Sub

    Public Property RoomTypeImages() As String
        Get
            Return mRoomTypeImages
        End Get
        Set(ByVal Value As String)
            mRoomTypeImages = Value
        End Set

    End Property

    Public Property PhotoPath() As String
        Get
            Return mPhotoPath
        End Get
        Set(ByVal Value As String)
            mPhotoPath = Value
        End Set

    End Property

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            ' An untouched list is handed back exactly as supplied, so names of files not in the
            ' folder survive.
            If mblnUserEditedRoomTypeImages = False Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
                Exit Sub
            End If

            ' Rebuilds in list order: bmp files were added before jpg, so ticking a.jpg and b.bmp
            ' gives "b.bmp;a.jpg".
            mRoomTypeImages = ""

            For i As Integer = 0 To LstRoomTypeImages.Items.Count - 1
                If LstRoomTypeImages.Items(i).Checked Then
                    If mRoomTypeImages <> "" Then
                        mRoomTypeImages += ";"
                    End If
                    ' Item text is the bare file name, without its folder, which matches how names
                    ' are looked up on load.
                    mRoomTypeImages += LstRoomTypeImages.Items(i).SubItems(0).Text
                End If
            Next
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub cmdOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub cmdCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub

    Private Sub frmSetRoomTypeImages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetUpPhotos()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Sub SetUpPhotos()
        LstRoomTypeImages.Columns.Clear()
        ' Single column of width 167 headed by the translatable caption field above.
        LstRoomTypeImages.Columns.Add(m_sMsg_0x371125cf_AVAILABLE_PHOTOS, 167, HorizontalAlignment.Left)
        LstRoomTypeImages.Items.Clear()

        Dim dir As String
        Dim arrRoomTypeImages() As String
        Dim myComparer As New SimpleComparer
        mdtRoomTypeImages = New DataTable

        ' The array is sorted with the same comparer later passed to BinarySearch, which needs the
        ' array ordered that way to find matches.
        If RoomTypeImages.Trim.ToString() IsNot String.Empty Then
            arrRoomTypeImages = RoomTypeImages.Split(";")
            Array.Sort(arrRoomTypeImages, myComparer)
        End If

        ' Without a folder the list shows only its column header and no items.
        If mPhotoPath <> String.Empty Then
            Dim imgList As New ImageList
            ' Counts files so that each item's image index equals the position of its thumbnail.
            ' AddListItems adds exactly one image per call for this to hold.
            Dim i As Integer = 0
            imgList.ImageSize = New Size(128, 128)

            Try
                ' The empty Catch means a missing or unreadable folder just leaves the list with
                ' whatever was added before the failure.
                For Each dir In System.IO.Directory.GetFiles(mPhotoPath, "*.bmp")
                    AddListItems(myComparer, dir, imgList, arrRoomTypeImages, i)
                    i += 1
                Next dir
            Catch
            End Try

            Try
                For Each dir In System.IO.Directory.GetFiles(mPhotoPath, "*.jpg")
                    AddListItems(myComparer, dir, imgList, arrRoomTypeImages, i)
                    i += 1
                Next dir
            Catch
            End Try

            LstRoomTypeImages.LargeImageList = imgList

            LstRoomTypeImages.View = View.LargeIcon
            LstRoomTypeImages.SmallImageList = imgList
        End If
    End Sub

    Sub AddListItems(ByVal myComparer As SimpleComparer, ByVal sFile As String, ByRef imgList As ImageList, ByVal arrRoomTypeImages As String(), ByVal index As Integer)
        Dim file As New FileInfo(sFile)
        Dim item As New ListViewItem(file.Name, index)

        ' Repeats the emptiness test because arrRoomTypeImages is never assigned when the list is
        ' blank.
        If RoomTypeImages.Trim.ToString() IsNot String.Empty AndAlso _
           Array.BinarySearch(arrRoomTypeImages, file.Name, myComparer) >= 0 Then
            item.Checked = True
        End If

        Try
            ' Copying into a new Bitmap and disposing the loaded image releases the file instead
            ' of keeping it open while the form is shown.
            Using img As Drawing.Image = Drawing.Image.FromFile(file.FullName)
                imgList.Images.Add(New Drawing.Bitmap(img))
            End Using
        Catch ex As Exception
            'Cannot open one of the photos (because it is in use) so add a blank image in its place
            imgList.Images.Add(New Drawing.Bitmap(imgList.ImageSize.Width, imgList.ImageSize.Height))
        End Try
        LstRoomTypeImages.Items.Add(item)
    End Sub

    ''' <summary>
    ''' Fires for any toggle, whether the item is ticked or unticked.
    ''' </summary>
    Private Sub LstRoomTypeImages_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LstRoomTypeImages.ItemCheck
        mblnUserEditedRoomTypeImages = True
    End Sub
End Class
