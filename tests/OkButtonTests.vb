Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml
Imports Xunit

''' <summary>Jobs 2 to 5: the choices are set on frmMain, then one OK click runs them.</summary>
Public Class OkButtonTests
    ''' <summary>
    ''' Clicks btnOK inside Desk.Answer, so the timer closes every message box the OK run raises and
    ''' their texts come back joined into one string; a click that shows no box returns an empty
    ''' string.
    ''' </summary>
    Private Shared Function ClickOK(form As Form) As String
        Return Desk.Answer(Sub() Desk.Find(Of Button)(form, "btnOK").PerformClick())
    End Function

    ''' <summary>
    ''' XDG_CONFIG_HOME was pointed into this test's scratch desk by Desk.Open, so the path only
    ''' reaches files written during this test; for example, ("Calendar", "CalendarData.xml")
    ''' resolves to the Calendar folder under the config folder's Travelport subfolder.
    ''' </summary>
    Private Shared Function AppData(ParamArray parts As String()) As String
        Return Path.Combine(Environment.GetEnvironmentVariable("XDG_CONFIG_HOME"), "Travelport", Path.Combine(parts))
    End Function

    ''' <summary>
    ''' Both trigger boxes hold different texts, so the written file shows which one the version
    ''' picked: "7.1.2" must write the SP7 text ("seven") and "6.4.0" the SP6 text ("six"), while
    ''' the categories text is written either way.
    ''' </summary>
    <Theory>
    <InlineData("7.1.2", "seven")>
    <InlineData("6.4.0", "six")>
    Public Sub QuickCommandsWriteCategoriesAndTheVersionsTriggers(version As String, triggers As String)
        Using form = Desk.Open(version)
            form.Controls("txtQuickCommandsCategories").Text = "<QuickCommandsCategories>typed</QuickCommandsCategories>"
            form.Controls("txtQuickCommandsTriggersSP6").Text = "<QuickCommandsTriggers>six</QuickCommandsTriggers>"
            form.Controls("txtQuickCommandsTriggersSP7").Text = "<QuickCommandsTriggers>seven</QuickCommandsTriggers>"
            ' Answer joins every box's text, so the run must show "DONE!" and nothing else.
            Assert.Equal("DONE!", ClickOK(form))
            Assert.Equal("<QuickCommandsCategories>typed</QuickCommandsCategories>", File.ReadAllText(AppData("Smartpoint", "QuickCommandsCategories.xml")))
            Assert.Equal("<QuickCommandsTriggers>" & triggers & "</QuickCommandsTriggers>", File.ReadAllText(AppData("Smartpoint", "QuickCommandsTriggers.xml")))
        End Using
    End Sub

    ''' <summary>
    ''' After the save, the Language value must still read "en", so writing HideDesktop may change
    ''' only its own value node and not rewrite the rest of user.config.
    ''' </summary>
    <Fact>
    Public Sub HideDesktopSetsItsValueAndKeepsTheOtherSetting()
        Using form = Desk.Open("7.1.2")
            Desk.Find(Of CheckBox)(form, "chkHideDesktop").Checked = True
            ClickOK(form)
            Dim config As New XmlDocument()
            config.Load(AppData("Travelport.Smartpoint", "user.config"))
            Assert.Equal("True", config.SelectSingleNode("//setting[@name='HideDesktop']/value").InnerText)
            Assert.Equal("en", config.SelectSingleNode("//setting[@name='Language']/value").InnerText)
        End Using
    End Sub

    <Fact>
    Public Sub InstallStartsTheInstaller()
        Using form = Desk.Open("7.1.2")
            Desk.Find(Of CheckBox)(form, "chkInstallSmartpoint").Checked = True
            ClickOK(form)
            ' Shell does not wait for the installer.
            For tries As Integer = 1 To 50
                ' The relative name resolves against the desk folder that Desk.Open made current;
                ' the loop polls 50 times at 100 ms, giving the installer about five seconds to
                ' leave its marker.
                If File.Exists("Smartpoint.started") Then Exit For
                Thread.Sleep(100)
            Next
            Assert.True(File.Exists("Smartpoint.started"))
        End Using
    End Sub

    <Theory>
    <InlineData("rbHKHoliday", "Hong Kong")>
    <InlineData("rbTaiwanHoliday", "Taiwan")>
    Public Sub HolidayCalendarMakesItsFolderAndWritesTheChosenBox(choice As String, calendar As String)
        Using form = Desk.Open("7.1.2")
            ' Checking that the folder is absent first proves the OK run creates it, rather than
            ' finding one already laid.
            Assert.False(Directory.Exists(AppData("Calendar")))
            Desk.Find(Of RadioButton)(form, choice).Checked = True
            ' Both calendar boxes are filled with distinct texts, so the file's content shows
            ' which radio choice was written.
            form.Controls("txtHKHoliday").Text = "<CalendarData>Hong Kong</CalendarData>"
            form.Controls("txtTaiwanHoliday").Text = "<CalendarData>Taiwan</CalendarData>"
            ClickOK(form)
            Assert.Equal("<CalendarData>" & calendar & "</CalendarData>", File.ReadAllText(AppData("Calendar", "CalendarData.xml")))
        End Using
    End Sub
End Class
