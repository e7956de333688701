Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports QuickCommandsUpdate

' The tests share the process's folders, environment and registry, so they run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Lays each test's scratch copy of stubs/desk and points the program's folders at it, as
''' start.sh does. Mono reads MONO_REGISTRY_PATH once, so the registry is one scratch folder for the
''' run and each test sets the terminal's Version in it.
''' </summary>
Public Module Desk
    Private ReadOnly Stubs As String = FindStubs(AppDomain.CurrentDomain.BaseDirectory)
    Private ReadOnly RegistryFolder As String = NewFolder()

    Private Function FindStubs(folder As String) As String
        Do Until Directory.Exists(Path.Combine(folder, "stubs", "desk"))
            folder = Path.GetDirectoryName(folder.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return Path.Combine(folder, "stubs", "desk")
    End Function

    Private Function NewFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Function

    Private Function CopyTree(source As String, target As String) As String
        For Each file As String In Directory.GetFiles(source, "*", SearchOption.AllDirectories)
            Dim copy As String = target & file.Substring(source.Length)
            Directory.CreateDirectory(Path.GetDirectoryName(copy))
            IO.File.Copy(file, copy)
        Next
        Return target
    End Function

    ''' <summary>
    ''' Lays a new desk, makes it the current folder and sets the Version (Nothing: none), then makes
    ''' frmMain as the program does and shows it, which loads it.
    ''' </summary>
    Public Function Open(version As String) As frmMain
        Dim folder As String = CopyTree(Stubs, NewFolder())
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", RegistryFolder)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(folder, "config"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(folder, "data"))
        Environment.CurrentDirectory = folder
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Travelport\Smartpoint")
            If version Is Nothing Then key.DeleteValue("Version", False) Else key.SetValue("Version", version)
        End Using
        Dim form As New frmMain()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Public Function Find(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls(name), T)
    End Function

    ''' <summary>Runs the action, closing each message box it shows; returns their texts.</summary>
    Public Function Answer(action As Action) As String
        Dim texts As String = ""
        Dim field As FieldInfo = GetType(MessageBox).GetNestedType("MessageBoxForm", BindingFlags.NonPublic) _
            .GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each open As Form In Application.OpenForms
                                           If open.GetType().DeclaringType Is GetType(MessageBox) Then
                                               texts &= CStr(field.GetValue(open))
                                               open.Close()
                                               Exit For
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return texts
    End Function
End Module
