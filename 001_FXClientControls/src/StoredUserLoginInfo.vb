''' <summary>
''' Reads and writes the remember-login settings under a per-user registry key: two YES/NO flags
''' plus the user name and password, with the password passed through ProtectPassword and
''' UnprotectPassword. The UserName and Password getters reload from the registry only when the
''' matching flag is YES; otherwise they return the value last set in memory. Read failures surface
''' as False or an empty string. The value names match those ServerSession.SetLoginInfo writes, so
''' both share one store under the same root key.
''' </summary>
Public Class StoredUserLoginInfo


    Private myRegRootKey As String
    Private myStoreUserName As Boolean = False
    Private myStorePassword As Boolean = False
    Private myUser As String = ""
    Private myPassword As String = ""
    Private myAccountNo As Integer = 0

    Public Sub New(ByVal rootRegKey As String)
        myRegRootKey = rootRegKey
    End Sub

    ''' <summary>
    ''' Any stored text other than exactly YES, including a missing value, reads as False.
    ''' </summary>
    Property StoreUser() As Boolean
        Get
            Try
                Return GetRegValue("RememberLogin") = "YES"
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                SetRegValue("RememberLogin", "YES")
            Else
                SetRegValue("RememberLogin", "NO")
            End If
        End Set
    End Property
    Property StorePassword() As Boolean
        Get
            Try
                Return GetRegValue("RememberPassword") = "YES"
            Catch ex As Exception
                Return False
            End Try
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                SetRegValue("RememberPassword", "YES")
            Else
                SetRegValue("RememberPassword", "NO")
            End If
        End Set
    End Property
    Property UserName() As String
        Get
            Try
                If StoreUser Then
                    myUser = GetRegValue("UserName")
                End If
                Return myUser
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal Value As String)
            ' The user name is written to the registry whatever StoreUser says, unlike Password,
            ' which is written only while StorePassword is YES.
            SetRegValue("UserName", Value)
            myUser = Value
        End Set
    End Property
    Property Password() As String
        Get
            Try
                If StorePassword Then
                    myPassword = UnprotectPassword(GetRegValue("Password"))
                End If
                Return myPassword
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(ByVal Value As String)
            ' Set StorePassword before Password; otherwise the password is held only in memory and
            ' is lost with this instance.
            If StorePassword Then SetRegValue("Password", ProtectPassword(Value))
            myPassword = Value
        End Set
    End Property

    Private Sub SetRegValue(ByVal valName As String, ByVal val As String)
        Dim key As Microsoft.Win32.RegistryKey
        Try
            key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(myRegRootKey)
            key.SetValue(valName, val)
        Catch ex As Exception

        Finally
            key.Close()
        End Try
    End Sub
    ''' <summary>
    ''' When the root key does not exist, OpenSubKey returns Nothing and the read throws; the
    ''' property getters catch that and return False or an empty string.
    ''' </summary>
    Private Function GetRegValue(ByVal valName As String) As String
        Dim key As Microsoft.Win32.RegistryKey
        Try
            key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(myRegRootKey)
            GetRegValue = key.GetValue(valName, "")
        Catch ex As Exception

        Finally
            key.Close()
        End Try
    End Function


End Class
