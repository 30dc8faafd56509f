''' <summary>
''' Sends and receives short ASCII messages over TCP on one shared port. TcpSend connects to
''' m_TcpAddress, writes m_tcpMsg and reads one reply. Listen blocks forever, accepting one
''' connection at a time, answering "OK" and storing the text in the field behind m_recievedData.
''' When that text contains a semicolon, Listen calls ProcessData, which reads the same field as
''' "type;id" and starts briletec.exe from the application folder for a report, package or
''' automation, unless clsMarsData.IsDuplicate returns True for that id in the matching
''' ThreadManager column.
''' </summary>
Public Class clsListener
    ''' <summary>
    ''' Port 2908 is the default for both sending and listening; set m_listenPort before calling
    ''' Listen or TcpSend to use another.
    ''' </summary>
    Dim listenPort As Integer = 2908
    Dim recvdData As String = ""
    Dim tcpAddress As String
    Dim tcpMsg As String

    Public Property m_listenPort() As Integer
        Get
            Return listenPort
        End Get
        Set(ByVal Value As Integer)
            listenPort = Value
        End Set
    End Property

    Public Property m_recievedData() As String
        Get
            Return recvdData
        End Get
        Set(ByVal Value As String)
            recvdData = Value
        End Set
    End Property

    Public Property m_TcpAddress() As String
        Get
            Return tcpAddress
        End Get
        Set(ByVal Value As String)
            tcpAddress = Value
        End Set
    End Property

    Public Property m_tcpMsg() As String
        Get
            Return tcpMsg
        End Get
        Set(ByVal Value As String)
            tcpMsg = Value
        End Set
    End Property

    Public Sub TcpSend()

        Dim tcpClient As System.Net.Sockets.TcpClient
        Dim networkStream As System.Net.Sockets.NetworkStream

        tcpClient = New System.Net.Sockets.TcpClient()

        Try
            tcpClient.Connect(tcpAddress, listenPort)
            ' The timeout comes from the SlaveTimeout setting through ReadRegistry, with 90 as the
            ' fallback.
            tcpClient.SendTimeout = clsMarsUI.MainUI.ReadRegistry("SlaveTimeout", 90)

            networkStream = tcpClient.GetStream

            If networkStream.CanWrite And networkStream.CanRead Then
                'build our message
                Dim myWriteBuffer As Byte() = System.Text.Encoding.ASCII.GetBytes(tcpMsg) 'Converts the String to Bytes

                'write it to the stream
                networkStream.Write(myWriteBuffer, 0, myWriteBuffer.Length)

                ' VB sizes arrays by upper bound, so this buffer holds ReceiveBufferSize + 1
                ' bytes; a single Read is made, so the reply is whatever arrived in that call.
                Dim receiveBytes(tcpClient.ReceiveBufferSize) As Byte

                'read it back 
                networkStream.Read(receiveBytes, 0, tcpClient.ReceiveBufferSize)

                Dim returndata As String = System.Text.Encoding.ASCII.GetString(receiveBytes)

                ' Close(30) waits up to 30 milliseconds for pending data to be sent before
                ' closing.
                networkStream.Close(30)
            ElseIf networkStream.CanRead = False Then
                Throw New Exception("cannot not write data to this stream")
            ElseIf networkStream.CanWrite = False Then
                Throw New Exception("cannot read data from this stream")
            End If

        Catch ex As Exception
            ' Failures are passed to _ErrorHandle rather than thrown, so the caller gets no sign
            ' that the send failed.
            _ErrorHandle(ex.Message, Err.Number, _
            Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
        End Try

    End Sub

    Public Sub Listen()
        Dim tcpClient As System.Net.Sockets.TcpClient
        ' IPAddress.Any binds the port on every local interface.
        Dim tcpListener As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Any, listenPort)

        tcpListener.Start()

        ' The loop has no exit, so Listen never returns and holds its calling thread.
        Do
        tcpClient = tcpListener.AcceptTcpClient()

        Try
            Dim networkStream As System.Net.Sockets.NetworkStream = tcpClient.GetStream()

            Dim receiveBytes(tcpClient.ReceiveBufferSize) As Byte

            networkStream.Read(receiveBytes, 0, tcpClient.ReceiveBufferSize)

            Dim returndata As String = System.Text.Encoding.ASCII.GetString(receiveBytes)

            ' Every received message is acknowledged with "OK" before it is examined, whatever its
            ' content.
            Dim returnMsg As String = "OK"

            Dim myWriteBuffer As Byte() = System.Text.Encoding.ASCII.GetBytes(returnMsg) 'Converts the String to Bytes

            'write it to the stream
            networkStream.Write(myWriteBuffer, 0, myWriteBuffer.Length)

            ' ProcessData reads m_recievedData, so this field must be set before it is called.
            recvdData = returndata

            'each item is started before the next is accepted (a queued one waits in the listener's
            'backlog), so two items never share the data connection or this listener's data at once
            If recvdData.IndexOf(";") > -1 Then
                ProcessData()
            End If

            tcpClient.Close()
        Catch ex As Exception
            ' The client is closed on the error path too, so a failing message does not leave its
            ' connection open and the loop goes on to the next one.
            tcpClient.Close()

            _ErrorHandle(ex.Message, Err.Number, _
            Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
        End Try
        Loop
    End Sub

    Public Sub ProcessData()
        Try
            Dim rdata As String = m_recievedData
            ' appPath ends with a separator so the executable name can be appended directly.
            Dim appPath As String = My.Application.Info.DirectoryPath & IO.Path.DirectorySeparatorChar

            Dim sType As String
            Dim id As Integer

            ' The text before the first semicolon picks the action and the text after it becomes
            ' the Integer id; e.g. "package;12" gives package and 12, while an empty or
            ' non-numeric id throws and is reported by the Catch.
            sType = rdata.Split(";")(0)
            id = rdata.Split(";")(1)

            ' Matching ignores case; any other type does nothing.
            Select Case sType.ToLower


                Case "report"

                    If clsMarsData.IsDuplicate("ThreadManager", "ReportID", id) = True Then
                        Exit Sub
                    End If

                    Dim oProc As New Process

                    ' Each type passes its own switch: !xs for reports, !xp for packages and !xa
                    ' for automations.
                    oProc.StartInfo.Arguments = "!xs " & id
                    oProc.StartInfo.FileName = appPath & "briletec.exe"
                    oProc.Start()

                Case "package"
                    If clsMarsData.IsDuplicate("ThreadManager", "PackID", id) = True Then
                        Exit Sub
                    End If

                    Dim oProc As New Process

                    oProc.StartInfo.Arguments = "!xp " & id
                    oProc.StartInfo.FileName = appPath & "briletec.exe"
                    oProc.Start()

                Case "automation"

                    If clsMarsData.IsDuplicate("ThreadManager", "AutoID", id) = True Then
                        Exit Sub
                    End If

                    Dim oProc As New Process

                    oProc.StartInfo.Arguments = "!xa " & id
                    oProc.StartInfo.FileName = appPath & "briletec.exe"
                    oProc.Start()


            End Select


        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, _
            Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
        End Try
    End Sub

End Class
