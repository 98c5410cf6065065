' Stand-in for the simulator's exe. Run, it registers its install as the simulator does: baseDir,
' the folder two levels above it, and curTheater, the theater named on the command line.
Imports Microsoft.Win32
Module FalconBMS
    Sub Main(ByVal args() As String)
        Dim baseDir As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", ".."))
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Benchmark Sims\Falcon BMS 4.33")
            key.SetValue("baseDir", baseDir)
            key.SetValue("curTheater", args(0))
        End Using
    End Sub
End Module
