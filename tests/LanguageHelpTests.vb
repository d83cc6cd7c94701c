Option Strict Off
Option Explicit On

' Language and help: IniLanguage's lookup and the help file HelpClass builds. The
' translation data/lang/language.tst is copied first, as the lookup writes missing keys into it.
<TestFixture>
Public Class LanguageHelpTests

    Private mstrDir As String

    <SetUp>
    Public Sub Init()
        mstrDir = IO.Path.Combine(IO.Path.GetTempPath(), "DraveRa.LanguageHelpTests")
        IO.Directory.CreateDirectory(mstrDir)
        IO.File.Copy(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "lang", "language.tst"), IO.Path.Combine(mstrDir, "language.tst"), True)
        IniLanguage.LangINI = IO.Path.Combine(mstrDir, "language.tst")
    End Sub

    <TearDown>
    Public Sub Done()
        IniLanguage.LangINI = ""
    End Sub

    <Test>
    Public Sub KnownKeyIsTranslated()
        Assert.AreEqual("Datei empfangen und gespeichert", IniLanguage.GetMessage("File received and saved"))
        ' A form's captions come from its own section.
        Using frm As New frmLanguage()
            IniLanguage.GetCaption(frm)
            Assert.AreEqual("Sprache wählen", frm.Text)
            Assert.AreEqual("&Abbrechen", frm.cmdCancel.Text)
            Assert.AreEqual("&OK", frm.cmdOK.Text)
        End Using
    End Sub

    <Test>
    Public Sub MissingKeyIsWrittenBackAsItsOwnTranslation()
        Assert.AreEqual("Check input values!", IniLanguage.GetMessage("Check input values!"))
        Assert.That(IO.File.ReadAllLines(IniLanguage.LangINI), Has.Member("Check input values!=Check input values!"))
        ' Without a language file nothing is looked up or written.
        IniLanguage.LangINI = ""
        Assert.AreEqual("Not in any file", IniLanguage.GetMessage("Not in any file"))
        Assert.That(IO.File.ReadAllText(IO.Path.Combine(mstrDir, "language.tst")), Does.Not.Contain("Not in any file"))
    End Sub

    ' F1 help shows the .pdf named like the program, beside it.
    <Test>
    Public Sub HelpFileIsThePdfBesideTheProgram()
        Using hlp As New HelpClass()
            Dim strExe As String = GetType(HelpClass).Assembly.Location
            Assert.AreEqual(IO.Path.GetDirectoryName(strExe) & "\DraveRa.pdf", hlp.HelpNamespace)
        End Using
    End Sub
End Class
