Imports System.IO
Imports System.Xml
Imports Xunit

''' <summary>Jobs 7 to 11: the form's public calls, made on the program's own frmMain.</summary>
Public Class PublicCallTests
    ''' <summary>
    ''' DefaultPKeys is also the exact text expected in the DefaultPKeys node, so it must match the
    ''' form's spelling character for character.
    ''' </summary>
    Private Const FocalpointConfig As String = "C:\fp\datadir\WSTN\focalpoint.config.xml"
    Private Const DefaultPKeys As String = "C:\fp\datadir\pkeys\default.pkeys.xml"

    ''' <summary>
    ''' This is the PKeys user.config under this test's XDG_DATA_HOME, so each test starts from its
    ''' own fresh copy.
    ''' </summary>
    Private Shared Function PKeysConfig() As String
        Return Path.Combine(Environment.GetEnvironmentVariable("XDG_DATA_HOME"), "Travelport", "0350.00.PKeys", "user.config")
    End Function

    ''' <summary>
    ''' The file is reloaded on each call so it sees the latest write; a missing node makes
    ''' SelectSingleNode return Nothing, and InnerText then throws.
    ''' </summary>
    Private Shared Function Focalpoint(name As String) As String
        Dim config As New XmlDocument()
        config.Load(FocalpointConfig)
        Return config.SelectSingleNode("//component_data/" & name).InnerText
    End Function

    <Fact>
    Public Sub SetDataTimeFormatHandsTheBoxToTheControlPanelThenRemovesTheFile()
        Using form = Desk.Open("7.1.2")
            form.Controls("txtDateFormatXML").Text = "<gs:GlobalizationServices>typed</gs:GlobalizationServices>"
            ' Afterwards the box text must appear in control.received and the temporary XML file
            ' must be gone.
            form.SetDataTimeFormat()
            Assert.Equal("<gs:GlobalizationServices>typed</gs:GlobalizationServices>", File.ReadAllText("control.received"))
            Assert.False(File.Exists("galileo_tmp330888.xml"))
        End Using
    End Sub

    <Fact>
    Public Sub DeletePKeyXMLDeletesTheFileThenSaysItIsNotFound()
        Using form = Desk.Open("7.1.2")
            ' The order matters: the first call must delete the file without any message box
            ' (empty text), and the second, finding it gone, must show only the not-found text.
            Assert.Equal("", Desk.Answer(AddressOf form.DeletePKeyXML))
            Assert.False(File.Exists(PKeysConfig()))
            Assert.Equal("PKey XML file not found", Desk.Answer(AddressOf form.DeletePKeyXML))
        End Using
    End Sub

    <Fact>
    Public Sub DefaultPKeyXMLMakesTheDefaultFileAndSetsAnEmptyValue()
        Using form = Desk.Open("7.1.2")
            form.Controls("txtDefaultPkeys").Text = "<default.pkeys>typed</default.pkeys>"
            ' The desk's DefaultPKeys node starts empty, so the call writes the default file from
            ' txtDefaultPkeys, leaves the current-value box empty and puts the default path into
            ' the node.
            form.DefaultPKeyXML()
            Assert.Equal("<default.pkeys>typed</default.pkeys>", File.ReadAllText(DefaultPKeys))
            Assert.Equal("", form.Controls("txtGDCurrentValue").Text)
            Assert.Equal(DefaultPKeys, Focalpoint("DefaultPKeys"))
        End Using
    End Sub

    <Fact>
    Public Sub DefaultPKeyXMLLeavesAValueThatIsSet()
        ' An existing default file can't be shown kept here: under Mono, File.Exists does not map
        ' the backslashes of C:\fp\..., so the code always finds it missing and makes it anew.
        Using form = Desk.Open("7.1.2")
            ' Filling the empty node before the call means a value is already set, which the form
            ' must show and keep instead of overwriting.
            File.WriteAllText(FocalpointConfig, File.ReadAllText(FocalpointConfig).Replace("<DefaultPKeys></DefaultPKeys>", "<DefaultPKeys>mine.xml</DefaultPKeys>"))
            form.DefaultPKeyXML()
            Assert.Equal("mine.xml", form.Controls("txtGDCurrentValue").Text)
            Assert.Equal("mine.xml", Focalpoint("DefaultPKeys"))
        End Using
    End Sub

    <Fact>
    Public Sub DefaultPKeyXMLThrowsWithoutThePKeysFolder()
        Using form = Desk.Open("7.1.2")
            Directory.Delete("C:\fp\datadir\pkeys", True)
            ' Assert.Throws needs the exact type Exception, so the folder error must come wrapped
            ' in a plain Exception whose message names DirectoryNotFoundException.
            Assert.Contains("DirectoryNotFoundException", Assert.Throws(Of Exception)(AddressOf form.DefaultPKeyXML).Message)
        End Using
    End Sub

    <Fact>
    Public Sub UpdatePKeysWriteTheValueHandedIn()
        Using form = Desk.Open("7.1.2")
            ' The file is read before the calls so the comparison can show that only the sixth
            ' line (index 5) changes, to the TPconfig path, and every other line stays as it was.
            Dim lines As String() = File.ReadAllLines(PKeysConfig())
            form.TPconfig = "C:\fp\datadir\pkeys\agency.pkeys.xml"
            form.DefaultPKeyXML()
            form.updateGDPKeys()
            form.updateSPPKeys()
            Assert.Equal(form.TPconfig, Focalpoint("DefaultPKeys"))
            Assert.Equal("C:\fp\datadir", Focalpoint("DataDir"))
            lines(5) = "            <value>C:\fp\datadir\pkeys\agency.pkeys.xml</value>"
            Assert.Equal(lines, File.ReadAllLines(PKeysConfig()))
        End Using
    End Sub
End Class
