' Stand-in for the NSpring.Logging library, which no package registry here serves: only the
' members the program calls. It writes each logged line, with its time, to a dated file.
Imports System.Collections.Generic
Imports System.IO

Namespace NSpring.Logging

    Public Class Logger
        Private myPathPattern As String
        Private myHeld As New List(Of String)
        Private myIsOpen As Boolean
        Public IsBufferingEnabled As Boolean = True

        Private Sub New(ByVal pathPattern As String)
            myPathPattern = pathPattern.Replace("\"c, Path.DirectorySeparatorChar)
        End Sub

        ''' <summary>
        ''' The path may hold {yyyy}, {mm} and {dd}, filled with the date of each write, and
        ''' {category}, filled with "default".
        ''' </summary>
        Public Shared Function CreateFileLogger(ByVal path As String) As Logger
            Return New Logger(path)
        End Function

        Private ReadOnly Property FilePath() As String
            Get
                Dim today As Date = Date.Now
                Return myPathPattern.Replace("{yyyy}", today.ToString("yyyy")).Replace("{mm}", today.ToString("MM")) _
                    .Replace("{dd}", today.ToString("dd")).Replace("{category}", "default")
            End Get
        End Property

        ''' <summary>
        ''' Creates today's file, and its folder, when they are missing.
        ''' </summary>
        Public Sub Open()
            SyncLock myHeld
                myIsOpen = True
                Dim target As String = FilePath
                Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(target)))
                File.AppendAllText(target, "")
            End SyncLock
        End Sub

        Public Sub Log(ByVal message As String)
            SyncLock myHeld
                myHeld.Add(Date.Now.ToString("yyyy-MM-dd HH:mm:ss.fff") & " " & message)
                If Not IsBufferingEnabled Then Flush()
            End SyncLock
        End Sub

        ''' <summary>
        ''' Writes the lines held so far; before Open they stay held.
        ''' </summary>
        Public Sub Flush()
            SyncLock myHeld
                If Not myIsOpen OrElse myHeld.Count = 0 Then Return
                Dim target As String = FilePath
                Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(target)))
                File.AppendAllLines(target, myHeld)
                myHeld.Clear()
            End SyncLock
        End Sub
    End Class

End Namespace
