Imports System.Threading
''' <summary>
''' A background thread drives the strip. Each pass, it rebuilds a row of labels on the UI
''' thread for the messages that are due. It then slides them left one step at a time until the
''' rightmost label has left the panel, and then starts the next pass. Messages the user clears
''' are kept by MessageID in a hide list that is saved to disk.
''' </summary>
Public Class Ticker

    Private myMessageListStore As New SortedList
    ''' <summary>
    ''' All access goes through this synchronized wrapper. Multi-step operations such as
    ''' clear-and-reload or index loops also lock its SyncRoot, so the rebuild never sees a
    ''' half-changed list.
    ''' </summary>
    Private myMessageList As SortedList = SortedList.Synchronized(myMessageListStore)
    ''' <summary>
    ''' Set by the looping thread once a pass has labels to scroll. It is cleared by
    ''' MoveTickerContent when the last label has scrolled off or a step fails, which ends the
    ''' inner scroll loop.
    ''' </summary>
    Private myTickerIsLooping As Boolean = False
    ''' <summary>
    ''' This is the outer loop condition of LoopForever. StartTicker sets it, and StopTicker and
    ''' OnHandleDestroyed clear it.
    ''' </summary>
    Private myRepeatMasterLoop As Boolean = False
    Private myTickerLooperThread As Thread
    ''' <summary>
    ''' Milliseconds slept between scroll steps. With myXSteps at -1, the text moves at most
    ''' about 100 pixels per second, and the time spent in each Invoke makes it slower still.
    ''' </summary>
    Private mySpeed As Integer = 10
    Private myXSteps As Integer = -1
    Private myMessageXSpace As Integer = 10
    Private myMessagesToHideStore As New SortedList
    ''' <summary>
    ''' Maps MessageID to the message's FinalizeDT. AddMessage rejects IDs found here, and the
    ''' FinalizeDT is used to drop entries that have expired when the list is saved.
    ''' </summary>
    Private myMessagesToHide As SortedList = SortedList.Synchronized(myMessagesToHideStore)
    ''' <summary>
    ''' The delegates are bound once so the looping thread can pass them to Invoke, which runs
    ''' them on the UI thread that owns the panel.
    ''' </summary>
    Private RebuildTickerContentMarshaler As RebuildTickerContentDelegate = AddressOf RebuildTickerContent
    Private MoveTickerContentMarshaler As MoveTickerContentDelegate = AddressOf MoveTickerContent
    Private OnTickerMessageClickMarshaler As OnTickerMessageClickDelegate = AddressOf OnTickerMessageClick


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        'Add any initialization after the InitializeComponent() call

        Dim messagesToDeleteList As SortedList = GetMessagesToHide()
        ' When the file is missing, unreadable or empty, GetMessagesToHide returns an empty
        ' list and the list created at construction is kept.
        If messagesToDeleteList.Count > 0 Then
            myMessagesToHide = messagesToDeleteList
        End If
    End Sub


    ''' <summary>
    ''' Clears and reloads every message under one lock. Unlike AddMessage, it does not consult
    ''' the hide list and does not start the ticker. If the array holds a duplicate MessageID,
    ''' Add throws; the exception is only logged, which leaves the messages added before it.
    ''' </summary>
    Public Sub ReplaceMessages(ByVal msg As TickerMessage())
        Try
            SyncLock myMessageList.SyncRoot
                Debug.WriteLine("Refreshing tickermessages")
                myMessageList.Clear()
                Dim itm As TickerMessage
                For Each itm In msg
                    myMessageList.Add(itm.MessageID, itm)
                    Debug.WriteLine("Added msg " + itm.Body)
                Next
            End SyncLock
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub

    Public Sub AddMessage(ByVal msg As TickerMessage)
        Try
            SyncLock myMessageList.SyncRoot

                ' Exit Sub releases the lock and returns before StartTicker, so a hidden
                ' message never wakes the ticker.
                If myMessagesToHide.ContainsKey(msg.MessageID) Then
                    Debug.WriteLine("Ticker.AddMessage ignored - on hidelist: " + msg.Body)
                    Exit Sub
                End If
                ' The first message with a given ID wins. A later message with the same ID,
                ' even with new content, is dropped.
                If myMessageList.ContainsKey(msg.MessageID) Then
                    Debug.WriteLine("Ticker.AddMessage ignored - already have it: " + msg.Body)
                Else
                    Debug.WriteLine("Ticker.AddMessage added: " + msg.Body)
                    myMessageList.Add(msg.MessageID, msg)
                End If
            End SyncLock
            ' Called after the message lock is released, so this thread never holds the list
            ' lock while waiting for the lock on Me.
            StartTicker()
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub

    Public ReadOnly Property Messages() As SortedList
        Get
            ' Returns the live synchronized list itself. Callers that enumerate it should lock
            ' its SyncRoot, as this class does.
            Return myMessageList
        End Get
    End Property

    ''' <summary>
    ''' This is the body of the looping thread. Each outer pass asks the UI thread to rebuild
    ''' the labels. If none were due, the thread sleeps 5 seconds, finds myTickerIsLooping false
    ''' and goes straight back to rebuilding. Otherwise it scrolls until MoveTickerContent
    ''' clears the flag.
    ''' </summary>
    Private Sub LoopForever()
        Try
            While myRepeatMasterLoop
                Main.DebugThreadID("Ticker.LoopForever")
                Me.Invoke(RebuildTickerContentMarshaler)
                If TickerPanel.Controls.Count > 0 Then
                    SyncLock Me
                        myTickerIsLooping = True
                    End SyncLock
                Else
                    Thread.Sleep(5000)
                End If
                ' Invoke blocks until the UI thread has run the step, so scroll steps never
                ' queue up faster than the UI can paint them.
                While True
                    SyncLock Me
                        If Not myTickerIsLooping Then
                            Exit While
                        End If
                    End SyncLock
                    Me.Invoke(MoveTickerContentMarshaler)
                    Thread.Sleep(mySpeed)
                End While
            End While
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the outer flag, aborts the thread, and waits for it to finish. Resetting the
    ''' field lets the next StartTicker create a fresh thread.
    ''' </summary>
    Public Sub StopTicker()
        Try
            SyncLock Me
                myRepeatMasterLoop = False
                If Not myTickerLooperThread Is Nothing AndAlso myTickerLooperThread.IsAlive Then
                    myTickerLooperThread.Abort()
                    myTickerLooperThread.Join()
                    myTickerLooperThread = Nothing
                End If
            End SyncLock
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub

    Public Sub StartTicker()
        Try
            SyncLock Me
                myRepeatMasterLoop = True
                ' Creates a thread only when none is alive, so repeated AddMessage calls share
                ' a single looping thread.
                If myTickerLooperThread Is Nothing OrElse Not myTickerLooperThread.IsAlive Then
                    myRepeatMasterLoop = True
                    myTickerLooperThread = New Thread(AddressOf LoopForever)
                    myTickerLooperThread.Start()
                End If
            End SyncLock
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Runs on the UI thread through Invoke. It removes the old labels and lays out the due
    ''' messages left to right, starting at the panel's right edge so they scroll in from the
    ''' right. Each message shown has its DisplayedCount and LastDisplayDT updated, which moves
    ''' its NextDisplay forward.
    ''' </summary>
    Private Sub RebuildTickerContent()
        Try
            Main.DebugThreadID("Ticker.RebuildTickerContent")
            ' This also removes the template controls from the panel, but the fields still
            ' reference them, so their font, height and colors can still be read below.
            Dim oldControls(TickerPanel.Controls.Count - 1) As Control
            TickerPanel.Controls.CopyTo(oldControls, 0)
            TickerPanel.Controls.Clear()
            ' The message labels of the last pass go with their handles; the templates stay.
            For Each oldControl As Control In oldControls
                If TypeOf oldControl.Tag Is TickerMessage Then oldControl.Dispose()
            Next
            Dim g As Graphics = Me.CreateGraphics
            Dim nextXPos As Integer = TickerPanel.Width
            Dim DeleteMeList As New ArrayList


            SyncLock myMessageList.SyncRoot
                ' Turns the Clear label black again after a click greyed it, since the new
                ' pass may show messages once more.
                lblClose.ForeColor = Color.Black()

                Dim i As Integer
                For i = 0 To myMessageList.Count - 1
                    Dim tickerMsg As TickerMessage = CType(myMessageList.GetByIndex(i), TickerMessage)
                    Dim nextDisplay As Date = tickerMsg.NextDisplay
                    ' NextDisplay is MaxValue only when the message has expired, so expired
                    ' messages move to the hide list. On later passes, HideMessage swallows
                    ' the duplicate-key error.
                    If nextDisplay = Date.MaxValue Then
                        HideMessage(tickerMsg)
                    ElseIf nextDisplay <= Date.UtcNow Then
                        Debug.WriteLine("Adding msg " + tickerMsg.Body + " dying at " + tickerMsg.FinalizeDT.ToString() + " now = " + Date.UtcNow.ToString + " next " + tickerMsg.NextDisplay.ToString)
                        Dim textLbl As New Label
                        With textLbl
                            .Font = LabelTemplate.Font
                            .Text = tickerMsg.Body
                            .Height = LabelTemplate.Height
                            ' Measured text width plus 10 pixels of padding. For example, a
                            ' measured width of 93.6 rounds to 94, giving a width of 104.
                            .Width = CInt(g.MeasureString(tickerMsg.Body, LabelTemplate.Font).Width) + 10
                            .Name = "TickerMsg" & System.DateTime.Now.Millisecond.ToString
                            .Left = nextXPos
                            .BorderStyle = TextTemplate.BorderStyle
                            .CausesValidation = False
                            .Cursor = Cursors.Arrow
                            .BackColor = TickerPanel.BackColor
                            .ForeColor = LabelTemplate.ForeColor
                            ' The Tag carries the message, so the click handler can act on it
                            ' without a lookup.
                            .Tag = tickerMsg
                            AddHandler .MouseUp, AddressOf Me.TickerMessageClick
                        End With
                        TickerPanel.Controls.Add(textLbl)
                        tickerMsg.DisplayedCount += 1
                        tickerMsg.LastDisplayDT = DateTime.UtcNow
                        ' The next label starts after this one plus the gap. On a 700-pixel
                        ' panel, a 104-wide first label puts the second label at 814.
                        nextXPos += (textLbl.Width + myMessageXSpace)
                    End If
                Next
            End SyncLock
            g.Dispose()
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        Finally
        End Try
    End Sub

    Public Delegate Sub RebuildTickerContentDelegate()
    Public Delegate Sub MoveTickerContentDelegate()
    Public Delegate Sub OnTickerMessageClickDelegate(ByVal msg As TickerMessage)

    ''' <summary>
    ''' Runs on the UI thread. It shifts every Label by myXSteps. Because the labels were added
    ''' in increasing Left order, the last control in the collection is the rightmost. Once its
    ''' right edge is below 0 the pass ends; for example, Left -105 with Width 104 gives -1.
    ''' </summary>
    Private Sub MoveTickerContent()
        Dim lastControl As Control
        Dim gotlock As Boolean = False
        Dim nextXPos As Integer = TickerPanel.Width
        Try
            ' When the panel's monitor is already held, this step moves nothing.
            If System.Threading.Monitor.TryEnter(TickerPanel) Then
                TickerPanel.SuspendLayout()

                Dim startXPos As Integer = nextXPos
                For Each lastControl In TickerPanel.Controls
                    ' Only Label controls move, matched against the type of LabelTemplate.
                    If lastControl.GetType Is LabelTemplate.GetType Then
                        lastControl.Left += myXSteps
                    End If
                Next
                ' After the loop, lastControl holds the final control in the collection, or
                ' Nothing when the panel is empty.
                If Not lastControl Is Nothing Then
                    If ((lastControl.Left + lastControl.Width) < 0) Then
                        myTickerIsLooping = False
                    End If
                End If
                TickerPanel.PerformLayout()
                TickerPanel.ResumeLayout()
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            ' Any error ends the current pass, so the looping thread rebuilds instead of
            ' repeating a failing step.
            myTickerIsLooping = False
        Finally
            ' Release the lock since you're finshed with it.
            System.Threading.Monitor.Exit(TickerPanel)
        End Try

    End Sub

    ''' <summary>
    ''' Stops the looping thread before the handle goes away, because its Invoke calls need a
    ''' live window handle.
    ''' </summary>
    Protected Overrides Sub OnHandleDestroyed(ByVal e As System.EventArgs)
        SyncLock Me
            myRepeatMasterLoop = False
            If Not myTickerLooperThread Is Nothing AndAlso myTickerLooperThread.IsAlive Then
                myTickerLooperThread.Abort()
                myTickerLooperThread.Join()
            End If
        End SyncLock
        MyBase.OnHandleDestroyed(e)
    End Sub

    ''' <summary>
    ''' A message with a positive HibernateInterval is made to hibernate, so NextDisplay waits
    ''' that interval instead of DisplayInterval. Otherwise DisplayCount becomes 0, which makes
    ''' DisplayExpired true because DisplayedCount is at least 0, so the next rebuild hides the
    ''' message.
    ''' </summary>
    Private Sub OnTickerMessageClick(ByVal msg As TickerMessage)

        Debug.WriteLine("OntickerMessageClick" + msg.Body)

        If msg.HibernateInterval.CompareTo(TimeSpan.Zero) > 0 Then
            msg.Hibernating = True
        Else
            msg.DisplayCount = 0
        End If
    End Sub

    ''' <summary>
    ''' MouseUp arrives on the UI thread. The message is packed into a one-element argument
    ''' array for the Invoke call.
    ''' </summary>
    Protected Overridable Sub TickerMessageClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim myArgs(0) As Object
        Try
            ' Only the labels built in RebuildTickerContent carry a TickerMessage in their
            ' Tag.
            If sender.GetType Is LabelTemplate.GetType Then
                Dim msg As TickerMessage = CType(CType(sender, Label).Tag, TickerMessage)
                Debug.WriteLine("TickerMsgClick on " + msg.Body)
                myArgs(0) = msg
                Me.Invoke(OnTickerMessageClickMarshaler, myArgs)
            Else

            End If
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub TickerPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TickerPanel.Paint
    End Sub


    Private Sub TickerPanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TickerPanel.Click
        Debug.WriteLine("TickerPanelClick")

    End Sub

    Private Sub Ticker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Ticker_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The panel fills the control, less a 1-pixel border and room for the Clear label.
        ' With a width of 770 and lblClose 40 wide, the panel is 724 wide and lblClose sits at
        ' Left 727.
        TickerPanel.Width = Me.Width - 2 - (lblClose.Width + 4)
        TickerPanel.Height = Me.Height - 2
        TickerPanel.Left = 1
        TickerPanel.Top = 1
        With lblClose
            .Top = TickerPanel.Top
            .Left = TickerPanel.Right + 2
        End With
    End Sub


    ''' <summary>
    ''' Marks every current message as shown Integer.MaxValue times, which makes DisplayExpired
    ''' true. It adds each one to the hide list and saves the list. Labels already on screen
    ''' keep scrolling until the pass ends.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        lblClose.ForeColor = Color.Gray
        SyncLock myMessageList.SyncRoot
            Dim i As Integer
            For i = 0 To myMessageList.Count - 1
                Dim tickerMsg As TickerMessage = CType(myMessageList.GetByIndex(i), TickerMessage)
                tickerMsg.DisplayedCount = Integer.MaxValue
                HideMessage(tickerMsg)
            Next
        End SyncLock
        StoreMessagesToHide()
    End Sub

    ''' <summary>
    ''' The key is MessageID and the value is FinalizeDT. Adding an ID that is already present
    ''' throws, and the error is ignored, so the first entry is kept.
    ''' </summary>
    Private Sub HideMessage(ByVal msg As TickerMessage)
        Try
            myMessagesToHide.Add(msg.MessageID, msg.FinalizeDT)
            Debug.WriteLine("Adding " + msg.Body + " to Hidden Msg List")
        Catch err As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Writes only entries whose FinalizeDT is still in the future. The format is an Int32
    ''' count, then for each entry an Int32 ID and an Int64 from DateTime.ToBinary. When nothing
    ''' remains, the file is left untouched. The relative path resolves against the process's
    ''' current directory.
    ''' </summary>
    Private Sub StoreMessagesToHide()
        Dim fs As IO.FileStream
        Dim sl As New SortedList
        Dim enumerator As IDictionaryEnumerator = myMessagesToHide.GetEnumerator
        Dim de As DictionaryEntry
        Try
            While enumerator.MoveNext()
                de = enumerator.Current
                If CDate(de.Value) > Date.UtcNow Then
                    sl.Add(de.Key, de.Value)
                End If
            End While
            If sl.Count > 0 Then
                fs = New IO.FileStream("Client.dat", IO.FileMode.Create)
                Dim writer As New IO.BinaryWriter(fs)
                writer.Write(sl.Count)
                Dim entry As DictionaryEntry
                For Each entry In sl
                    writer.Write(CInt(entry.Key))
                    writer.Write(CDate(entry.Value).ToBinary())
                Next
                writer.Flush()
                fs.Close()
            End If
            Debug.WriteLine("MessagesToHide stored " & sl.Count & " messages")
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the format written by StoreMessagesToHide. Entries are parsed into a temporary
    ''' list first and copied only after the whole file has been read, so a missing or truncated
    ''' file yields an empty list. Expired entries are not filtered here; that happens on save.
    ''' </summary>
    Private Function GetMessagesToHide() As SortedList
        Dim fs As IO.FileStream
        Dim sl As New SortedList
        Dim o As SortedList
        Dim enumerator As IDictionaryEnumerator
        Try
            fs = New IO.FileStream("Client.dat", IO.FileMode.Open)
            Dim reader As New IO.BinaryReader(fs)
            o = New SortedList
            Dim count As Integer = reader.ReadInt32()
            Dim i As Integer
            For i = 1 To count
                o.Add(reader.ReadInt32(), Date.FromBinary(reader.ReadInt64()))
            Next

            enumerator = o.GetEnumerator
            Dim de As DictionaryEntry
            While enumerator.MoveNext()
                de = enumerator.Current
                sl.Add(de.Key, de.Value)
            End While
            fs.Close()
            Debug.WriteLine("MessagesToHide read " & sl.Count & " messages")
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            If Not fs Is Nothing Then fs.Close()
        End Try
        Return sl
    End Function

End Class

''' <summary>
''' Holds one message's content and schedule. Ticker mutates DisplayedCount, LastDisplayDT,
''' Hibernating and DisplayCount as the message is shown and clicked.
''' </summary>
Public Class TickerMessage
    Public MessageID As Integer
    Public Title As String
    Public Body As String
    ''' <summary>
    ''' All times are UTC. With the defaults, a message never expires by time and is shown every
    ''' 5 seconds, up to 10 times.
    ''' </summary>
    Public FirstDisplayDT As Date = System.DateTime.UtcNow
    Public FinalizeDT As Date = Date.MaxValue
    Public DisplayInterval As TimeSpan = TimeSpan.FromSeconds(5)
    Public DisplayCount As Integer = 10
    Public HibernateInterval As TimeSpan = TimeSpan.Zero
    Public RequiresRecieveAck As Boolean = False
    Public RequiresUserResponse As Boolean = False
    Public Hibernating As Boolean = False
    Public DisplayedCount As Integer = 0
    Public LastDisplayDT As Date = Date.MinValue

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copies a server message, converting its times to UTC and its second counts to TimeSpan
    ''' values.
    ''' </summary>
    Public Sub New(ByVal serverMsg As garletra.trade.TradeClientMessage)
        With serverMsg
            MessageID = .MessageID
            Title = .Title
            Body = .Body
            Debug.WriteLine("Added message " + serverMsg.Body + " from " + serverMsg.FirstDisplayDT.ToString)
            FirstDisplayDT = .FirstDisplayDT.ToUniversalTime
            FinalizeDT = .FinalizeDT.ToUniversalTime
            Debug.WriteLine("Finalize at " + FinalizeDT.ToString + "/" + .FinalizeDT.ToString)
            DisplayInterval = TimeSpan.FromSeconds(.DisplayIntervalSecs)
            DisplayCount = .DisplayCount
            HibernateInterval = TimeSpan.FromSeconds(.HibernateIntervalSecs)
            RequiresRecieveAck = .RequireClientRecieveAck
            RequiresUserResponse = .RequireClientResponse
        End With
    End Sub

    Public Sub New(ByVal id As Integer, ByVal title As String, ByVal body As String)
        MessageID = id
        Me.Title = title
        Me.Body = body
    End Sub

    ''' <summary>
    ''' MaxValue marks an expired message. Otherwise, the next showing is the last one plus the
    ''' hibernate or display interval. For example, a message last shown at 10:00:00 with a
    ''' DisplayInterval of 5 seconds is next due at 10:00:05.
    ''' </summary>
    Public ReadOnly Property NextDisplay() As Date
        Get
            If DisplayExpired() Then Return Date.MaxValue
            If Me.Hibernating Then
                Return LastDisplayDT.Add(HibernateInterval)
            Else
                Return LastDisplayDT.Add(DisplayInterval)
            End If
        End Get
    End Property

    ''' <summary>
    ''' A message expires once its FinalizeDT has passed or it has been shown DisplayCount
    ''' times. With a DisplayCount of 10, the tenth rebuild that shows it makes it expired.
    ''' </summary>
    Public ReadOnly Property DisplayExpired() As Boolean
        Get
            If FinalizeDT < Date.UtcNow() Then Return True
            If DisplayedCount >= DisplayCount Then Return True
            Return False
        End Get
    End Property
End Class
