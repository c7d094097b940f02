Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The Globals that the screens use (dates, language images, card number keys), each on a new
''' database file. The start and the sign-in are run through the program's own modMain.Main and
''' AutoLogOff in BelroVan.Tests (StartTests, MgmtScreensTests).
''' </summary>
<Collection("Database")>
Public Class GlobalsTests
    Implements IDisposable

    Private ReadOnly mFolder As String
    Private ReadOnly mCulture As CultureInfo = Thread.CurrentThread.CurrentCulture

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvgl" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
        TranslationModel.reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Thread.CurrentThread.CurrentCulture = mCulture
        Translate.LanguageID = 1
        VM_EmpLogIn.LangID = 1
        TranslationModel.reset()
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>The property set to day/month/year: the screens read, show and query dates that way.</summary>
    <Fact>
    Public Sub DatesFollowTheDateFormatOfTheSettings()
        SQLServer.ExecSQL("UPDATE SystemParam SET DateFormat = 'DD/MM/YY', TimeFormat = '24'")
        VM_Date.VM_InitDates()
        Dim d As Date = VM_Date.ParseVM("31/12/26")
        Assert.Equal(#12/31/2026#, d)
        Assert.Equal("31/12", VM_Date.FmtDayMonth(d))
        Assert.Equal("dd/MM/yy", VM_Date.VM_DateInfo.dtShortFormat)
        Assert.Equal("'2026-12-31 23:59:59'", "'" & VM_Date.ToSql(d) & " 23:59:59'")

        Culture.CurrencySymbol = "€"
        Culture.Init(Translate.LanguageID)
        Assert.Equal(#3/4/2026#, CDate("04/03/2026"))
        Assert.Equal("€", Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencySymbol)
    End Sub

    ''' <summary>The button images of language 1 and 2 come from the Lang1 library.</summary>
    <Fact>
    Public Sub ButtonImagesComeFromTheLanguagesLibrary()
        Translate.LanguageID = 1
        Dim img1 As Bitmap = CType(Translate.GetTranslatedImage("frmPics", "pbOK_Blue"), Bitmap)
        Translate.LanguageID = 2
        Dim img2 As Bitmap = CType(Translate.GetTranslatedImage("frmPics", "pbOK_Blue"), Bitmap)

        Dim asm As Reflection.Assembly = GetType(Lang1.Lang).Assembly
        Using s1 As Stream = asm.GetManifestResourceStream("Lang1.pbOK_Blue.jpg"), s2 As Stream = asm.GetManifestResourceStream("Lang2.pbOK_Blue.jpg")
            Using ref1 As New Bitmap(s1), ref2 As New Bitmap(s2)
                Assert.Equal(ref1.GetPixel(8, 8), img1.GetPixel(8, 8))
                Assert.Equal(ref2.GetPixel(8, 8), img2.GetPixel(8, 8))
                Assert.NotEqual(img1.GetPixel(8, 8), img2.GetPixel(8, 8))
            End Using
        End Using
        ' No language has it and no picture form of the program is loaded here.
        Assert.Null(Translate.GetTranslatedImage("frmPics", "pbNoSuchButton"))
    End Sub

    ''' <summary>
    ''' A card number stored encrypted is read back; after a key rotation (frmRotateKey: CopyOldDEK,
    ''' NewKEK, NewDEK, SaveKEKtoKeyStore) data of the old key is read with DecryptOldData.
    ''' </summary>
    <Fact>
    Public Sub CardNumberSurvivesAKeyRotation()
        Try
            Dim sOld As String = Crypto2011.EncryptData("4111111111111111")
            Assert.NotEqual("4111111111111111", sOld)
            Assert.Equal("4111111111111111", Crypto2011.DecryptData(sOld))
            Assert.Equal("", Crypto2011.EncryptData(""))

            Crypto2011.CopyOldDEK()
            Crypto2011.NewKEK(1024)
            Dim sKEK As String = Crypto2011.EncryptKey(Convert.ToBase64String(Crypto2011.mPrivateKEK.GetRsaDer))
            Crypto2011.NewDEK(1024)
            Crypto2011.SaveKEKtoKeyStore()
            Dim sNew As String = Crypto2011.EncryptData(Crypto2011.DecryptOldData(sOld))
            Assert.Equal("4111111111111111", Crypto2011.DecryptData(sNew))
            Assert.ThrowsAny(Of Exception)(Function() Crypto2011.DecryptData(sOld))
            Crypto2011.LoadKEK(sKEK)
            Assert.Equal("KeysChanged!", System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(Crypto2011.DecryptKey(Crypto2011.EncryptKey(Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes("KeysChanged!")))))))
            Assert.True(CC_Interface.Mod10("4111 1111 1111 1111"))
            Assert.False(CC_Interface.Mod10("4111 1111 1111 1112"))
        Finally
            Crypto2011.DeleteKeyStore()
        End Try
    End Sub

End Class
