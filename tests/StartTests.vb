Imports System.Drawing
Imports System.Windows.Forms
Imports Xunit

Public Class StartTests
    ''' <summary>
    ''' These controls depend on an installed version; chkInstallSmartpoint is left out because it
    ''' stays enabled in both cases.
    ''' </summary>
    Private ReadOnly Actions As String() = {"chkQuickCommands", "chkHideDesktop", "rbHKHoliday", "rbTaiwanHoliday", "btnOK"}

    <Fact>
    Public Sub VersionShowsAndActionsAreEnabledWhenInstalled()
        Using form = Desk.Open("7.1.2")
            Assert.Equal("Smartpoint Version: 7.1.2", Desk.Find(Of Label)(form, "lblSmartpointVersion").Text)
            Assert.All(Actions, Sub(name) Assert.True(form.Controls(name).Enabled, name))
        End Using
    End Sub

    <Fact>
    Public Sub NotInstalledDisablesEveryActionButInstall()
        ' Nothing makes Desk.Open delete the Version value, which the form reports as not
        ' installed.
        Using form = Desk.Open(Nothing)
            Assert.Equal("Smartpoint Version: Not installed!", Desk.Find(Of Label)(form, "lblSmartpointVersion").Text)
            Assert.All(Actions, Sub(name) Assert.False(form.Controls(name).Enabled, name))
            Assert.True(form.Controls("chkInstallSmartpoint").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickOnPrivateFunctionGrowsTheWindow()
        Using form = Desk.Open("7.1.2")
            Dim label As Label = Desk.Find(Of Label)(form, "lblPrivateFunction")
            ' OnDoubleClick is protected, so reflection raises the label's DoubleClick as a real
            ' double click would; the window must then grow to a client size of 1050 by 640.
            GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                .Invoke(label, {EventArgs.Empty})
            Assert.Equal(New Size(1050, 640), form.ClientSize)
        End Using
    End Sub
End Class
