' A Windows Forms tool that configures an installed desktop client by writing preset text from its
' text boxes into the client's XML files. On load it builds per-user and Program Files paths and
' reads the client version from the registry. If no version is found, it disables the action
' controls. The OK button runs each checked action in a fixed order and then exits. Most file
' paths depend on the OS major version: 5 uses Program Files paths, 6 uses per-user paths, and any
' other version only shows an error. DefaultPKeyXML must run before updateGDPKeys, because only
' DefaultPKeyXML loads docGD, which updateGDPKeys then edits and saves.
Option Explicit On
Imports System.IO
Imports System.Xml

Public Class frmMain


    'Firstly, define all variables
    Dim xmlQuickCommandsCategories As String = "\Travelport\Smartpoint\QuickCommandsCategories.xml"
    Dim xmlQuickCommandsTriggers As String = "\Travelport\Smartpoint\QuickCommandsTriggers.xml"
    Dim AppDataQCCat As String
    Dim AppDataQCTri As String
    Dim ProgramFilesQCCat As String
    Dim ProgramFilesQCTri As String
    ''' <summary>
    ''' Roaming per-user folder; Load appends the relative client paths to it.
    ''' </summary>
    Dim AppData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    ''' <summary>
    ''' Load may append " (x86)" to this, so read it only after Load has run.
    ''' </summary>
    Dim ProgramFiles As String = "c:\Program Files"
    Dim SPVer As String
    ''' <summary>
    ''' Set from the first character of SPVer, for example "7.2.1" gives 7. It stays 0 when no
    ''' version was found or parsing failed, which makes UpdateQuickCommands pick the SP6 trigger
    ''' text.
    ''' </summary>
    Dim SPVerNum As Decimal
    Dim localAppData As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
    ''' <summary>
    ''' updateSPPKeys rewrites this file by line position.
    ''' </summary>
    Dim confSP As String = localAppData & "\Travelport\0350.00.PKeys\user.config"
    Dim confGD As String = "C:\fp\datadir\WSTN\focalpoint.config.xml"
    Dim xpathGDPkeyNode As String = "//focalpoint.config/components/component/component_data/DefaultPKeys"
    Dim xpathSPPkeyNode As String = "//configuration/userSettings/Travelport.Smartpoint.Plugins.PKeys.Properties.Settings/" & _
                                    "setting/value"
    ''' <summary>
    ''' With a null resolver, external DTDs and entities referenced by the config are not fetched
    ''' when it is loaded.
    ''' </summary>
    Dim docGD As New XmlDocument With {.XmlResolver = Nothing}
    Dim docSP As New XmlDocument
    Dim pathDefaultPkeys As String = "C:\fp\datadir\pkeys\default.pkeys.xml"
    Dim defaultConfig As String = Nothing
    ''' <summary>
    ''' Written verbatim by updateGDPKeys and updateSPPKeys, and it is Nothing until something
    ''' assigns it.
    ''' </summary>
    Public TPconfig As String = Nothing

    Private Const LOCALE_SYSTEM_DEFAULT As Integer = 2048
    Private Declare Function SetLocaleInfo Lib "kernel32" Alias "SetLocaleInfoA" (ByVal Locale As Integer, ByVal LCType As Integer, ByVal lpLCData As String) As Boolean
    Private Declare Function GetSystemDefaultLCID Lib "kernel32" () As Integer

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Check OS Bit version
        Dim oenv As String = Environ("ProgramW6432")
        If Not oenv = "" Then
            ProgramFiles = ProgramFiles & " (x86)"
        End If
        ' Built after the x86 adjustment so that these paths point at the right Program Files
        ' folder.
        ProgramFilesQCCat = ProgramFiles & "\Travelport\Smartpoint\QuickCommandsCategories.xml"
        ProgramFilesQCTri = ProgramFiles & "\Travelport\Smartpoint\QuickCommandsTriggers.xml"
        AppDataQCCat = AppData & "\Travelport\Smartpoint\QuickCommandsCategories.xml"
        AppDataQCTri = AppData & "\Travelport\Smartpoint\QuickCommandsTriggers.xml"

        'Check Smartpoint
        Try
            ' The Wow6432Node key (the 32-bit registry view on 64-bit Windows) is tried first,
            ' then the native key.
            If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Travelport\Smartpoint", _
                   "Version", Nothing) <> Nothing Then
                SPVer = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Travelport\Smartpoint", _
                                   "Version", Nothing))
                lblSmartpointVersion.Text = lblSmartpointVersion.Text & " " & SPVer
            Else
                If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Travelport\Smartpoint\", _
                        "Version", Nothing) <> Nothing Then
                    SPVer = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Travelport\Smartpoint\", _
                                       "Version", Nothing))
                    lblSmartpointVersion.Text = lblSmartpointVersion.Text & " " & SPVer
                Else
                    ' Neither key exists here, so SPVer stays Nothing. The Substring below then
                    ' throws into the empty Catch, leaving SPVerNum at 0. The OK button is
                    ' disabled, so no action can run.
                    lblSmartpointVersion.Text = lblSmartpointVersion.Text & " Not installed!"
                    chkQuickCommands.Enabled = False
                    chkHideDesktop.Enabled = False
                    rbHKHoliday.Enabled = False
                    rbTaiwanHoliday.Enabled = False
                    btnOK.Enabled = False
                End If
            End If
            ' Only the first character is parsed, and a non-digit throws into the empty Catch.
            SPVerNum = CDec(SPVer.Substring(0, 1))
        Catch ex As Exception

        End Try

        txtGDCurrentValue.Text = ""
        txtSPCurrentValue.Text = ""
    End Sub

    ''' <summary>
    ''' There is no Try here, so an exception from one action stops the later ones and skips the
    ''' message and exit. HKHolidayCalendar and TaiwanHolidayCalendar write the same file, so if
    ''' both ran, the Taiwan text would remain.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If chkQuickCommands.Checked Then
            UpdateQuickCommands()
        End If
        If chkHideDesktop.Checked Then
            HideDesktop()
        End If
        If chkInstallSmartpoint.Checked Then
            InstallSmartpoint()
        End If
        If rbHKHoliday.Checked Then
            HKHolidayCalendar()
        End If
        If rbTaiwanHoliday.Checked Then
            TaiwanHolidayCalendar()
        End If
        MessageBox.Show("DONE!")
        Application.Exit()
    End Sub

    Private Sub lblPrivateFunction_DoubleClick(sender As Object, e As EventArgs) Handles lblPrivateFunction.DoubleClick
        ' Enlarges the client area to 1050x640 and recenters the form.
        Me.ClientSize = New System.Drawing.Size(1050, 640)
        Me.CenterToScreen()
    End Sub

    ''' <summary>
    ''' New StreamWriter(path) creates or truncates the file but not its folder, so a missing client
    ''' folder throws DirectoryNotFoundException.
    ''' </summary>
    Public Sub UpdateQuickCommands()
        Select Case Environment.OSVersion.Version.Major

            Case 5 'XP
                'Write and overwrite Appdata folder
                Dim wQCCatAppData As New StreamWriter(AppDataQCCat)
                wQCCatAppData.Write(txtQuickCommandsCategories.Text)
                wQCCatAppData.Close()
                Dim wQCTriAppData As New StreamWriter(AppDataQCTri)
                ' An unknown version (SPVerNum 0) takes the SP6 branch.
                If SPVerNum < 7 Then
                    wQCTriAppData.Write(txtQuickCommandsTriggersSP6.Text)
                    wQCTriAppData.Close()
                Else
                    wQCTriAppData.Write(txtQuickCommandsTriggersSP7.Text)
                    wQCTriAppData.Close()
                End If

                'If Smartpoint is Roaming Profile, need to change the ProgramFiles txt file.
                Dim wQCCatProgramFiles As New StreamWriter(ProgramFilesQCCat)
                wQCCatProgramFiles.Write(txtQuickCommandsCategories.Text)
                wQCCatProgramFiles.Close()
                Dim wQCTriProgramFiles As New StreamWriter(ProgramFilesQCTri)
                wQCTriProgramFiles.Write(If(SPVerNum < 7, txtQuickCommandsTriggersSP6.Text, txtQuickCommandsTriggersSP7.Text))
                wQCTriProgramFiles.Close()

            Case 6 'Vista, win7
                Dim wQCCatAppData As New StreamWriter(AppDataQCCat)
                wQCCatAppData.Write(txtQuickCommandsCategories.Text)
                wQCCatAppData.Close()
                Dim wQCTriAppData As New StreamWriter(AppDataQCTri)
                If SPVerNum < 7 Then
                    wQCTriAppData.Write(txtQuickCommandsTriggersSP6.Text)
                    wQCTriAppData.Close()
                Else
                    wQCTriAppData.Write(txtQuickCommandsTriggersSP7.Text)
                    wQCTriAppData.Close()
                End If

            ' Major versions other than 5 and 6 only get a message, and nothing is written.
            Case Else
                MessageBox.Show("Error:Unsupport Operating System")

        End Select

    End Sub

    ''' <summary>
    ''' This reads a different user.config from confSP. When the node is absent, the document is
    ''' still saved back, without the change.
    ''' </summary>
    Public Sub HideDesktop()
        'Set the HideDesktop value False to True
        Dim confSPPath As String = AppData & "\Travelport\Travelport.Smartpoint\user.config"
        Dim doc As New XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(confSPPath)
        Dim HideDesktopNode As XmlNode = doc.SelectSingleNode("/configuration/userSettings/Travelport.Smartpoint.Properties.Settings/" & _
                                                              "setting[@name=""HideDesktop""][@serializeAs=""String""]/value")
        If Not HideDesktopNode Is Nothing Then
            ' Item(0) is the value element's text node; an empty value element has none, so this
            ' line throws.
            HideDesktopNode.ChildNodes.Item(0).InnerText = "True"
        End If
        doc.Save(confSPPath)
    End Sub

    Public Sub InstallSmartpoint()
        ' The relative executable name is resolved by the process search rules. Without Wait,
        ' Shell returns as soon as the process starts.
        Shell("Smartpoint.exe", AppWinStyle.MinimizedFocus)
    End Sub

    ''' <summary>
    ''' Writes an answer file to the current directory and runs the regional settings applet with
    ''' /f. Wait=True makes the delete happen only after the applet exits.
    ''' </summary>
    Public Sub SetDataTimeFormat()
        'Setting Intl.cpl
        Select Case Environment.OSVersion.Version.Major
            Case 5 'XP
                Dim wintlXP As New StreamWriter("galileo_tmp330887.txt")
                wintlXP.Write(txtDateFormatXMLXP.Text)
                wintlXP.Close()
                Shell("rundll32 shell32, Control_RunDLL intl.cpl,,/f:""galileo_tmp330887.txt""", AppWinStyle.MinimizedFocus, True)
                System.IO.File.Delete("galileo_tmp330887.txt")
            Case 6 'Vista, win7
                Dim wintl As New StreamWriter("galileo_tmp330888.xml")
                wintl.Write(txtDateFormatXML.Text)
                wintl.Close()
                Shell("control.exe intl.cpl,,/f:""galileo_tmp330888.xml""", AppWinStyle.MinimizedFocus, True)
                System.IO.File.Delete("galileo_tmp330888.xml")
            Case Else
                MessageBox.Show("Error:Unsupport Operating System")
        End Select
    End Sub

    Public Sub DeletePKeyXML()
        'Deleting PKeys XML
        Dim path As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & _
                             "\Travelport\0350.00.PKeys\user.config"
        ' The XP path is fixed and ignores the " (x86)" adjustment made to ProgramFiles.
        Dim pathXP As String = "C:\Program Files\Travelport\Smartpoint\0350.00.Pkeys\user.config"
        Select Case Environment.OSVersion.Version.Major
            Case 5
                If My.Computer.FileSystem.FileExists(pathXP) = True Then
                    System.IO.File.Delete(pathXP)
                Else
                    MessageBox.Show("PKey XML file not found")
                End If
            Case 6
                If My.Computer.FileSystem.FileExists(path) = True Then
                    System.IO.File.Delete(path)
                Else
                    MessageBox.Show("PKey XML file not found")
                End If
            Case Else
                MessageBox.Show("Error:Unsupport Operating System")
        End Select
    End Sub

    Public Sub DefaultPKeyXML()
        'FP PKey section
        ' The default pkeys file is only created when missing. An existing file is never
        ' overwritten with txtDefaultPkeys.
        If File.Exists(pathDefaultPkeys) = False Then
            Try
                ' Creates an empty file and releases its handle so the StreamWriter below can open
                ' it. Rethrowing as a plain Exception keeps the text but loses the original
                ' exception type.
                File.CreateText(pathDefaultPkeys).Dispose()
            Catch ex As Exception
                Throw New Exception(ex.ToString)
            End Try
            Dim writeDefaultPkeys As New StreamWriter(pathDefaultPkeys)
            writeDefaultPkeys.Write(txtDefaultPkeys.Text)
            writeDefaultPkeys.Close()
        End If
        'Get Focalpoint DefaultPKeys
        Try
            'Get current FP Config
            docGD.Load(confGD)
            ' A missing DefaultPKeys node makes SelectSingleNode return Nothing, so reading its
            ' InnerText throws.
            txtGDCurrentValue.Text = docGD.SelectSingleNode(xpathGDPkeyNode).InnerText
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        'IF FP PKey Node is empty Then Insert default pkeys
        If txtGDCurrentValue.Text = "" Then
            Try
                docGD.SelectSingleNode(xpathGDPkeyNode).InnerText = pathDefaultPkeys
                docGD.Save(confGD)
            Catch ex As Exception
                Throw New Exception(ex.ToString)
            End Try
        End If
    End Sub

    Public Sub HKHolidayCalendar()
        Dim XPFilePath As String
        Dim Win7FilePath As String = AppData & "\Travelport\Calendar\CalendarData.xml"
        ' Both paths are computed up front, but only the one matching the OS branch is used.
        XPFilePath = ProgramFiles & "\Travelport\Smartpoint\CalendarData.xml"
        Dim Win7DirPath As String = AppData & "\Travelport\Calendar"
        Select Case Environment.OSVersion.Version.Major
            Case 5
                Dim wHoliday As New StreamWriter(XPFilePath)
                wHoliday.Write(txtHKHoliday.Text)
                wHoliday.Close()

            Case 6
                ' The per-user Calendar folder may not exist yet, so it is created before writing.
                If IO.Directory.Exists(Win7DirPath) = False Then
                    IO.Directory.CreateDirectory(Win7DirPath)
                End If
                Dim wHoliday As New StreamWriter(Win7FilePath)
                wHoliday.Write(txtHKHoliday.Text)
                wHoliday.Close()

            Case Else
                MessageBox.Show("Error:Unsupport Operating System")
        End Select
    End Sub

    Public Sub TaiwanHolidayCalendar()
        ' Uses the same target files as HKHolidayCalendar, so whichever runs last determines the
        ' content.
        Dim win7FilePath As String = AppData & "\Travelport\Calendar\CalendarData.xml"
        Dim winXPFilePath As String = ProgramFiles & "\Travelport\Smartpoint\CalendarData.xml"
        Dim win7DirPath As String = AppData & "\Travelport\Calendar"
        Select Case Environment.OSVersion.Version.Major
            Case 5
                Dim wHoliday As New StreamWriter(winXPFilePath)
                wHoliday.Write(txtTaiwanHoliday.Text)
                wHoliday.Close()
            Case 6
                If IO.Directory.Exists(win7DirPath) = False Then
                    IO.Directory.CreateDirectory(win7DirPath)
                End If
                Dim wHoliday As New StreamWriter(win7FilePath)
                wHoliday.Write(txtTaiwanHoliday.Text)
                wHoliday.Close()

            Case Else
                MessageBox.Show("Error:Unsupport Operating System")
        End Select
    End Sub

    ''' <summary>
    ''' Overwrites the node whatever its current value, unlike DefaultPKeyXML. If docGD was never
    ''' loaded, SelectSingleNode returns Nothing and the wrapped NullReferenceException is thrown.
    ''' </summary>
    Public Sub updateGDPKeys()
        Try
            docGD.SelectSingleNode(xpathGDPkeyNode).InnerText = TPconfig
            docGD.Save(confGD)
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Sub

    Public Sub updateSPPKeys()
        ' The file is edited as text, not XML. Index 5 is the sixth line, so a file with fewer
        ' lines throws IndexOutOfRangeException. TPconfig is inserted raw, so it must already be
        ' valid XML element content.
        Dim pkeyFileLines() As String = System.IO.File.ReadAllLines(confSP)
        pkeyFileLines(5) = "            <value>" & TPconfig & "</value>"
        System.IO.File.WriteAllLines(confSP, pkeyFileLines)
    End Sub

End Class
