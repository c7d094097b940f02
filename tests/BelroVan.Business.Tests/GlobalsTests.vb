Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Autofac
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The Globals that the start and the screens use (dates, sign-in, licence, language), run the
''' way modMain.Main and AutoLogOff run them, each on a new database file.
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

    ''' <summary>modMain.Main up to the licence: settings read, dates set, no key, so every interface is off.</summary>
    <Fact>
    Public Sub StartReadsSettingsAndLeavesEveryLicensedInterfaceOff()
        Dim gdatExpireDate As Date = VM_Date.ParseUS("8/11/2009")
        VM_Date.VM_InitDates()
        Dim tblMain As DataTable = SQLServer.ExecSQLReturnDT("SELECT [CurrencySymbol], [TimeFormat], [DateFormat], [HomeCurrencyID], [LangID], [ReportsCurrencySymbol], [PaperSizeID] FROM SystemParam", "NewTable")
        VM_EmpLogIn.LangID = tblMain.Rows(0).Item("LangID")
        Translate.LanguageID = tblMain.Rows(0).Item("LangID")
        Culture.CurrencySymbol = tblMain.Rows(0).Item("CurrencySymbol")
        Culture.ReportsCurrencySymbol = IIf(IsDBNull(tblMain.Rows(0).Item("ReportsCurrencySymbol")), "", tblMain.Rows(0).Item("ReportsCurrencySymbol").ToString())
        ReportFactory.PaperSize = tblMain.Rows(0).Item("PaperSizeID")

        ' A flag left on from before is cleared: only the settings decide.
        LicenseKey.CRBestWestern2 = True
        SQLServer.ExecSQL("UPDATE SystemParam SET SerialNum = '1001', ProductKey = NULL")
        LicenseKey.sbParseLicKey()

        ' SetUpDi registers this library's module with the others.
        Dim builder As New Autofac.ContainerBuilder()
        builder.RegisterModule(New BusinessModule())
        Using container As Autofac.IContainer = builder.Build()
            Assert.True(container.IsRegistered(Of TranslationModel)())
        End Using

        Assert.Equal(#8/11/2009#, gdatExpireDate)
        Assert.Equal("$", VM_Format.CurrSymb(True))
        Assert.Equal(1001, LicenseKey.SN)
        Assert.False(LicenseKey.VM_Lite)
        Assert.False(LicenseKey.CRBestWestern2)
        Assert.False(LicenseKey.CRExpedia OrElse LicenseKey.CRSynXis OrElse LicenseKey.PBX OrElse LicenseKey.ElectricLocks OrElse LicenseKey.TokenizeOnly)
        Assert.False(LicenseKey.IsAnyCRActive())
        Assert.False(LicenseKey.IsPBXConfigured())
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

    ''' <summary>
    ''' AutoLogOff's sign-in: an active employee with another preferred language switches the
    ''' language, and the screens are translated from the Translation table; an inactive one is refused.
    ''' </summary>
    <Fact>
    Public Sub SignInSwitchesToTheEmployeesLanguage()
        Dim sPw As String = Crypto2011.EncryptPassword("pw")
        SQLServer.ExecSQL("INSERT INTO SecEmployee (EmployeeID, EmpLogIn, Password, StatusActive, LanguagePrefID) VALUES (7, 'maria', '" & sPw & "', 1, 2), (8, 'old', '" & sPw & "', 0, 1)")
        SQLServer.ExecSQL("INSERT INTO Translation (LanguageID, Phrase, TranslatedText) VALUES (2, 'Cancel', 'Cancelar'), (2, 'Password invalid, Please Re-Enter!', 'Contraseña inválida'), (2, 'sRep_MANAGEMENT', 'GERENCIA')")
        Using frm As New SignInForm
            Translate.TranslateForm(frm)
            Assert.Equal("Cancel", frm.cmdCancel.Text)

            Assert.False(CBool(Utility.GetEmpByLogin("old", "pw").Rows(0)("StatusActive")))
            Dim dt As DataTable = Utility.GetEmpByLogin("maria", "pw")
            Assert.True(CBool(dt.Rows(0)("StatusActive")))
            VM_EmpLogIn.LangID = dt.Rows(0).Item("LanguagePrefID")
            If VM_EmpLogIn.LangID <> Translate.LanguageID Then
                Translate.LanguageID = VM_EmpLogIn.LangID
                Culture.Init(Translate.LanguageID)
                Translate.SetSystemLangCode(Translate.LanguageID)
                TranslationModel.reset()
                Translate.TranslateForm(frm)
            End If

            Assert.Equal(2, Translate.LanguageID)
            Assert.Equal("Cancelar", frm.cmdCancel.Text)
            Assert.Equal("Contraseña inválida", frm.m_sMsg_Invalid_Password)
            Assert.Equal("User", frm.lblUser.Text)
            Assert.Equal("GERENCIA", Translate.TranslatePhrase(Nothing, "sRep_MANAGEMENT"))
            Assert.Equal("", Translate.TranslatePhrase(Nothing, "sRep_ACCOUNTING"))
            Assert.Equal("Auto Log Off", Translate.Translate_sStr("Auto Log Off"))
        End Using
    End Sub

    ''' <summary>Issue 10: the button images of language 1 and 2 come from the Lang1 library.</summary>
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

    ''' <summary>A form shaped like AutoLogOff: captions and a message field.</summary>
    Private Class SignInForm
        Inherits Form
        Public m_sMsg_Invalid_Password As String = "Password invalid, Please Re-Enter!"
        Public ReadOnly cmdCancel As New Button With {.Text = "Cancel"}
        Public ReadOnly lblUser As New Label With {.Text = "User"}
        Public Sub New()
            Dim pnl As New Panel
            pnl.Controls.Add(cmdCancel)
            Controls.Add(pnl)
            Controls.Add(lblUser)
        End Sub
    End Class
End Class
