Imports Microsoft.Win32

Namespace Settings
''' <summary>
''' Reads and writes the application's settings under the current user's registry key.
''' </summary>
Public Class RegistryHandler

    ''' <summary>
    ''' Every method builds its registry path from this constant under HKEY_CURRENT_USER, so
    ''' changing it moves all stored settings to a new key and leaves the old values where they
    ''' were.
    ''' </summary>
    Private Const RootKey As String = "SOFTWARE\Dravarel\FX"

    ''' <summary>
    ''' Each construction writes the root directory and the five server entries again, overwriting
    ''' earlier values with the same names; with flush set it also deletes the User and File
    ''' subtrees, so per-user values and file entries stay absent until they are written again.
    ''' </summary>
    Public Sub New(Optional ByVal flush As Boolean = False)
        Dim regKey As RegistryKey
        Try
            regKey = Registry.CurrentUser.CreateSubKey(RootKey)
            ' RootDir records the process's working directory at construction time, which depends
            ' on how the program was started rather than where the executable lives.
            regKey.SetValue("RootDir", System.Environment.CurrentDirectory)
            Dim serverKey As RegistryKey = regKey.CreateSubKey("Server")
            Try
                ' Value names follow the pattern role.number that GetServerValue rebuilds from a
                ' ServerKeys member name and an index, so a member named Root with index 2 gives
                ' "Root.2".
                serverKey.SetValue("Root.1", "192.168.10.34")
                serverKey.SetValue("Root.2", "192.168.10.55")
                serverKey.SetValue("Root.3", "203.0.113.113")
                serverKey.SetValue("Root.4", "primary.example")
                serverKey.SetValue("Root.5", "secondary.example")
                ' Both deletions share one Try; a subkey that does not exist is passed over.
                If flush Then
                    regKey.DeleteSubKeyTree("User", False)
                    regKey.DeleteSubKeyTree("File", False)
                End If
            Catch
            Finally
                serverKey.Close()
            End Try
        Catch
        Finally
            If Not regKey Is Nothing Then regKey.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Key selects a subkey below the root, and an empty Key reads the root itself; CreateSubKey
    ''' creates the subkey if it is absent, so even a read can leave an empty subkey behind, and any
    ''' failure returns DefValue.
    ''' </summary>
    Public Function GetValue(ByVal Key As String, ByVal ValueName As String, ByVal DefValue As String) As String
        Dim regKey As RegistryKey
        Dim result As String
        Try
            If Key.Length > 0 Then
                regKey = Registry.CurrentUser.CreateSubKey(RootKey & "\" & Key)
            Else
                regKey = Registry.CurrentUser.CreateSubKey(RootKey)
            End If
            ' GetValue hands back DefValue when the name is absent, and CStr turns a stored number
            ' into its text.
            result = CStr(regKey.GetValue(ValueName, DefValue))
        Catch ex As Exception
            result = DefValue
        Finally
            If Not regKey Is Nothing Then regKey.Close()
        End Try
        Return result
    End Function

    ''' <summary>
    ''' The stored value goes through CInt, so a string such as "42" becomes 42, while a value that
    ''' cannot convert raises an exception that the Catch turns into DefValue.
    ''' </summary>
    Public Function GetValue(ByVal Key As String, ByVal ValueName As String, ByVal DefValue As Integer) As Integer
        Dim regKey As RegistryKey
        Dim result As Integer
        Try
            If Key.Length > 0 Then
                regKey = Registry.CurrentUser.CreateSubKey(RootKey & "\" & Key)
            Else
                regKey = Registry.CurrentUser.CreateSubKey(RootKey)
            End If
            result = CInt(regKey.GetValue(ValueName, DefValue))
        Catch ex As Exception
            result = DefValue
        Finally
            If Not regKey Is Nothing Then regKey.Close()
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Uses the same subkey scheme as GetValue and stores a string value; errors are discarded, so
    ''' the caller cannot tell whether the write happened.
    ''' </summary>
    Public Sub SetValue(ByVal Key As String, ByVal ValueName As String, ByVal Value As String)
        Dim regKey As RegistryKey
        Try
            If Key.Length > 0 Then
                regKey = Registry.CurrentUser.CreateSubKey(RootKey & "\" & Key)
            Else
                regKey = Registry.CurrentUser.CreateSubKey(RootKey)
            End If
            regKey.SetValue(ValueName, Value)
        Catch ex As Exception
        Finally
            If Not regKey Is Nothing Then regKey.Close()
        End Try
    End Sub

    ''' <summary>
    ''' An Integer passed to RegistryKey.SetValue is stored as a DWORD, which the Integer overload
    ''' of GetValue reads back without conversion.
    ''' </summary>
    Public Sub SetValue(ByVal Key As String, ByVal ValueName As String, ByVal Value As Integer)
        Dim regKey As RegistryKey
        Try
            If Key.Length > 0 Then
                regKey = Registry.CurrentUser.CreateSubKey(RootKey & "\" & Key)
            Else
                regKey = Registry.CurrentUser.CreateSubKey(RootKey)
            End If
            regKey.SetValue(ValueName, Value)
        Catch ex As Exception
        Finally
            If Not regKey Is Nothing Then regKey.Close()
        End Try
    End Sub

    ''' <summary>
    ''' OpenSubKey returns Nothing when File does not exist; the call on it then throws, the Catch
    ''' swallows it and Nothing is returned, whereas a missing entry in an existing key gives an
    ''' empty string.
    ''' </summary>
    Public Function GetFileValue(ByVal fileName As String) As String
        Dim result As String
        Dim regKey As RegistryKey
        Try
            regKey = Registry.CurrentUser.OpenSubKey(RootKey & "\File")
            result = CStr(regKey.GetValue(fileName, ""))
        Catch ex As Exception
        Finally
            If Not regKey Is Nothing Then regKey.Close()
        End Try
        Return result
    End Function

    ''' <summary>
    ''' The value names of File are the keys that GetFileValue accepts; when File does not exist the
    ''' result is Nothing.
    ''' </summary>
    Public Function FileNames() As String()
        Dim result() As String
        Dim regKey As RegistryKey
        Try
            regKey = Registry.CurrentUser.OpenSubKey(RootKey & "\File")
            result = regKey.GetValueNames()
            regKey.Close()
        Catch ex As Exception
            If Not regKey Is Nothing Then regKey.Close()
        End Try
        Return result
    End Function

    ''' <summary>
    ''' The enum member's name becomes the value name, so renaming a UserKeys member leaves values
    ''' stored under the old name unread.
    ''' </summary>
    Public Sub SetUserValue(ByVal valName As UserKeys, ByVal val As String)
        Dim regKey As RegistryKey
        Try
            regKey = Registry.CurrentUser.CreateSubKey(RootKey & "\User")
            regKey.SetValue(valName.ToString(), val)
        Catch ex As Exception
        Finally
            If Not regKey Is Nothing Then regKey.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A missing value gives an empty string, while a missing User key, for example after the
    ''' constructor flushed it, gives Nothing.
    ''' </summary>
    Public Function GetUserValue(ByVal value As UserKeys) As String
        Dim result As String
        Dim regKey As RegistryKey
        Try
            regKey = Registry.CurrentUser.OpenSubKey(RootKey & "\User")
            result = CStr(regKey.GetValue(value.ToString(), ""))
        Catch ex As Exception
        Finally
            If Not regKey Is Nothing Then regKey.Close()
        End Try
        Return result
    End Function

    ''' <summary>
    ''' A missing entry returns an empty string, but an exception returns a single space, so a
    ''' caller testing for empty sees the two cases differently.
    ''' </summary>
    Public Function GetServerValue(ByVal type As ServerKeys, ByVal no As Integer) As String
        Dim regKey As RegistryKey
        Dim result As String
        Try
            regKey = Registry.CurrentUser.CreateSubKey(RootKey & "\Server")
            result = CStr(regKey.GetValue(type.ToString() & "." & no.ToString(), ""))
        Catch ex As Exception
            result = " "
        Finally
            If Not regKey Is Nothing Then regKey.Close()
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Writes under the same role.number name that GetServerValue reads, so role Root with no 3
    ''' replaces "Root.3".
    ''' </summary>
    Private Sub SetServerValue(ByVal role As ServerKeys, ByVal no As Integer, ByVal host As String)
        Dim regKey As RegistryKey
        Try
            regKey = Registry.CurrentUser.CreateSubKey(RootKey & "\Server")
            regKey.SetValue(role.ToString() & "." & no.ToString(), host)
        Catch ex As Exception
        Finally
            If Not regKey Is Nothing Then regKey.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns names such as "Root.1"; if Server does not exist, OpenSubKey returns Nothing and
    ''' GetValueNames throws to the caller.
    ''' </summary>
    Public Function ServerNames() As String()
        Dim regKey As RegistryKey = Registry.CurrentUser.OpenSubKey(RootKey & "\Server")
        ServerNames = regKey.GetValueNames()
        regKey.Close()
    End Function

    Private Enum SubKeys As Integer
        Server = 0
        File = 1
        User = 2
        Root = 3
    End Enum

End Class
End Namespace
