imports NSpring.Logging

Public Module Main
    ''' <summary>
    ''' Both bounds are parsed from text by Date.Parse with the invariant culture when the module
    ''' loads, giving 1 February of the years 9000 and 1000.
    ''' </summary>
    Public DateMax As DateTime = Date.Parse("Feb 1,9000", Globalization.CultureInfo.InvariantCulture)
    Public DateMin As DateTime = Date.Parse("Feb 1, 1000", Globalization.CultureInfo.InvariantCulture)
    Public TradeSizeModePipValue As Boolean = True
    ''' <summary>
    ''' Shared logger that must be assigned before LogExceptionInfo runs, because that method
    ''' calls it directly.
    ''' </summary>
    Public myLog As NSpring.Logging.Logger

    Public Sub DebugThreadID(ByVal msg As String)
        Try
            ' Writes the message, then the thread's Name (empty if never named) and the
            ' operating-system thread ID from AppDomain.GetCurrentThreadId, joined by ':' and
            ' '/'.
            Debug.WriteLine(msg & ":" & Threading.Thread.CurrentThread.Name & "/" & AppDomain.GetCurrentThreadId)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Logs the caller's message and the inner exception's text first, then walks the stack
    ''' frames of e and logs, one line each, the type and method, the source position when known,
    ''' the IL offset when known and the native offset.
    ''' </summary>
    Sub LogExceptionInfo(ByVal e As System.Exception, Optional ByVal msg As String = "No comment")

        myLog.Log(msg)

        If Not (e.InnerException Is Nothing) Then
            myLog.Log("INNER: " & e.InnerException.ToString())
        End If

        Dim myResult As String

        ' Set the return string initially to ""
        myResult = ""

        Dim trace As New StackTrace(e, True)
        For frame As Integer = 0 To trace.FrameCount - 1
            Dim sf As StackFrame = trace.GetFrame(frame)
            Dim mi As Reflection.MemberInfo = sf.GetMethod()
            ' Mono gives frames without a method for the parts of a web call's trace that ran
            ' elsewhere; they have nothing to log.
            If mi Is Nothing Then Continue For
            myResult = mi.DeclaringType.FullName & "." & mi.Name & " ("
            ' If there is some source code information, print it.
            If sf.GetFileName() <> "" Then
                ' GetFileName gives Nothing when no symbols are loaded, and VB compares
                ' Nothing as equal to "", so the source position is then left out.
                myResult = myResult & String.Format("{0}, Line {1}, Col {2},", _
                    sf.GetFileName(), sf.GetFileLineNumber(), sf.GetFileColumnNumber())

            End If

            ' If native assembly, show IL offset.
            If sf.GetILOffset() <> StackFrame.OFFSET_UNKNOWN Then
                myResult = myResult & String.Format("IL offset{0},", sf.GetILOffset())

            End If

            myResult = myResult & " native offset " & sf.GetNativeOffset() & ")"
            myLog.Log(myResult)
            myLog.Flush()
        Next

    End Sub

    ''' <summary>
    ''' A remembered password is kept encrypted for the current user; a stored text that does not
    ''' decrypt, such as an empty one, reads as empty.
    ''' </summary>
    Function ProtectPassword(ByVal pwd As String) As String
        Return Convert.ToBase64String(Security.Cryptography.ProtectedData.Protect(Text.Encoding.UTF8.GetBytes(pwd), Nothing, Security.Cryptography.DataProtectionScope.CurrentUser))
    End Function

    Function UnprotectPassword(ByVal stored As String) As String
        Try
            Return Text.Encoding.UTF8.GetString(Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(stored), Nothing, Security.Cryptography.DataProtectionScope.CurrentUser))
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Module
