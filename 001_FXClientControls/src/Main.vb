imports NSpring.Logging

Public Module Main
    ''' <summary>
    ''' Both bounds are parsed from text by Date.Parse with the current culture when the module
    ''' loads, giving 1 February of the years 9000 and 1000.
    ''' </summary>
    Public DateMax As DateTime = Date.Parse("Feb 1,9000")
    Public DateMin As DateTime = Date.Parse("Feb 1, 1000")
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
    ''' Logs the inner exception's text first, then walks the stack frames of e and logs the
    ''' type and method, the source position when known, the IL offset when known and the native
    ''' offset.
    ''' </summary>
    Sub LogExceptionInfo(ByVal e As System.Exception, Optional ByVal msg As String = "No comment")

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
            myResult = myResult & mi.DeclaringType.FullName & "." & mi.Name & " ("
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

End Module
