Imports Microsoft.Win32
''' <summary>
''' Reads the values of the simulator's keys, SOFTWARE\&lt;SubKey&gt;\&lt;MainKey&gt;&lt;UpKey&gt;,
''' from the 32-bit registry view, where its installer writes on 64-bit Windows.
''' </summary>
Public Class clsRegistryHelper
    Implements IDisposable
    Dim BaseKey As RegistryKey

    Public Enum RegistryHive
        LocalMachine = Microsoft.Win32.RegistryHive.LocalMachine
    End Enum

    ''' <summary>
    ''' A key that does not exist throws, which is how the callers move on to the next name. An
    ''' existing key gives the value as text, or Nothing when the value is absent.
    ''' </summary>
    Public Function GetValue(ByVal Hive As RegistryHive, ByVal SubKey As String, ByVal MainKey As String, ByVal UpKey As String, ByVal Key As String) As String
        Dim KeyName As String = "SOFTWARE\" & SubKey & "\" & MainKey & UpKey
        If BaseKey Is Nothing Then BaseKey = RegistryKey.OpenBaseKey(Hive, RegistryView.Registry32)
        Using RegKey As RegistryKey = BaseKey.OpenSubKey(KeyName)
            If RegKey Is Nothing Then Throw New ArgumentException("Registry key not found: " & KeyName)
            Return CStr(RegKey.GetValue(Key))
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If BaseKey IsNot Nothing Then BaseKey.Dispose()
    End Sub
End Class
