' UpdatePhase names the stages the launcher passes through while it updates. MyLib takes the
' launcher's path, folder and bare file name from the executing assembly's location, reads an
' assembly file's version, and writes a debug line tagged with the current thread.
Imports System.IO
Imports System.Reflection

Public Enum UpdatePhase
    Idle
    LookingForUpdate
    UpdateDetected
    UpdateFailed
    UpdateCompleted
End Enum

Public Module MyLib
    ''' <summary>
    ''' The launcher's own file, also when another program has loaded it.
    ''' </summary>
    Function FullPath() As String
        Return Assembly.GetExecutingAssembly.Location
    End Function
    Function HomePath() As String
        Return Path.GetDirectoryName(FullPath)
    End Function
    Function BaseExeName() As String
        ' For X:\dir\app.exe this gives app, while HomePath gives X:\dir.
        Return Path.GetFileNameWithoutExtension(FullPath)
    End Function
    Function GetAssemblyVersion(ByVal filePath As String) As Version
        Return AssemblyName.GetAssemblyName(filePath).Version
    End Function
    Public Sub DebugThreadID(ByVal msg As String)
        Try
            Debug.WriteLine(msg & ":" & System.Threading.Thread.CurrentThread.Name & "/" & System.AppDomain.GetCurrentThreadId)
        Finally
        End Try
    End Sub
End Module
