Imports Microsoft.Win32
Imports System.Reflection
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A scratch copy of the stand-in install (stubs/install, with the stand-in exe in Bin\x86), the
''' registry entries that point the program at it, and a user who answers the modal boxes.
''' </summary>
Module Install
    Sub New()
        ' Mono keeps LocalMachine in files under this folder.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", NewFolder())
    End Sub

    Function NewFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    Function Copy() As String
        Dim bin As String = AppDomain.CurrentDomain.BaseDirectory
        Dim dir As String = Path.Combine(NewFolder(), "BMS")
        ' cp, as MONO_IOMAP would write Data's files into data.
        Process.Start("cp", "-r """ & Path.Combine(bin, "..", "..", "..", "..", "stubs", "install") & """ """ & dir & """").WaitForExit()
        Directory.CreateDirectory(Path.Combine(dir, "Bin", "x86"))
        File.Copy(Path.Combine(bin, "Falcon BMS.exe"), Path.Combine(dir, "Bin", "x86", "Falcon BMS.exe"))
        Return dir
    End Function

    Sub Clear()
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Benchmark Sims", False)
    End Sub

    ''' <summary>Writes the simulator's baseDir and curTheater under one key name.</summary>
    Sub Register(ByVal keyName As String, ByVal baseDir As String, Optional ByVal theater As String = Nothing)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Benchmark Sims\Falcon BMS " & keyName)
            key.SetValue("baseDir", baseDir)
            If theater IsNot Nothing Then key.SetValue("curTheater", theater)
        End Using
    End Sub

    Function Ckpt(ByVal dir As String, ByVal folder As String) As String
        Return Path.Combine(dir, "data", "art", "ckptart", folder, "3dckpit.dat")
    End Function

    ''' <summary>Gives f15 a 3dckpit.dat with no empty line, and returns its path.</summary>
    Function NoBlankLine(ByVal dir As String) As String
        File.WriteAllText(Ckpt(dir, "f15"), "// first" & vbCrLf & "eyepoint_z -0.4;")
        Return Ckpt(dir, "f15")
    End Function

    ''' <summary>
    ''' Runs the action while a user answers each message box with the button named reply (OK when
    ''' it has none) and types fileName into a file dialog. Returns the texts of the message boxes.
    ''' </summary>
    Function Answer(ByVal action As Action, Optional ByVal reply As String = "OK", Optional ByVal fileName As String = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToArray()
                        Dim buttons = box.Controls.OfType(Of Button)()
                        Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        Dim press As String = reply
                        If text IsNot Nothing Then
                            shown.Add(CStr(text.GetValue(box)))
                            If Not buttons.Any(Function(b) b.Text = reply) Then press = "OK"
                        Else
                            box.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "Launcher.exe").Text = fileName
                            press = "Open"
                        End If
                        buttons.First(Function(b) b.Text = press).PerformClick()
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return shown
    End Function

    ''' <summary>Opens the program's window on the registry as it stands, as the start does.</summary>
    Function Open(Optional ByRef shown As List(Of String) = Nothing) As fclsMain
        Dim form As New fclsMain
        shown = Answer(AddressOf form.Show)
        Return form
    End Function
End Module
