' Stands in for System.IO.Ports.SerialPort (System.dll) in the GPSinfo project: Mono's SerialPort never
' raises DataReceived. Compiled into GPSinfo as source, so this type is the one GPSinfo.vb binds to (Friend,
' so projects referencing GPSinfo still see only the framework's). Every call goes to Mono's real
' SerialPort, and a reader thread raises DataReceived while bytes wait.

Namespace Global.System.IO.Ports

    Friend Class SerialPort

        ' Mono's own SerialPort, from the assembly that holds the rest of System.IO.Ports.
        Private Shared ReadOnly MonoPort As Type = GetType(SerialDataReceivedEventArgs).Assembly.GetType("System.IO.Ports.SerialPort")
        Private ReadOnly Port As Object = Activator.CreateInstance(MonoPort)
        Private Reader As Threading.Thread

        Public Event DataReceived As SerialDataReceivedEventHandler
        Public Event ErrorReceived As SerialErrorReceivedEventHandler

        Public Shared Function GetPortNames() As String()
            Return CType(MonoPort.GetMethod("GetPortNames").Invoke(Nothing, Nothing), String())
        End Function

        Public Property PortName As String
            Get
                Return Port.PortName
            End Get
            Set(value As String)
                Port.PortName = value
            End Set
        End Property

        Public Property BaudRate As Integer
            Get
                Return Port.BaudRate
            End Get
            Set(value As Integer)
                Port.BaudRate = value
            End Set
        End Property

        Public Property NewLine As String
            Get
                Return Port.NewLine
            End Get
            Set(value As String)
                Port.NewLine = value
            End Set
        End Property

        Public Property ReadTimeout As Integer
            Get
                Return Port.ReadTimeout
            End Get
            Set(value As Integer)
                Port.ReadTimeout = value
            End Set
        End Property

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return Port.IsOpen
            End Get
        End Property

        Public Sub Open()
            Port.Open()
            Reader = New Threading.Thread(AddressOf Pump) With {.IsBackground = True}
            Reader.Start()
        End Sub

        Public Sub Close()
            Reader = Nothing
            Port.Close()
        End Sub

        Public Sub Write(text As String)
            Port.Write(text)
        End Sub

        ' Mono opens the port non-blocking, so a read that another thread's read beats to the bytes
        ' fails (EAGAIN) where the framework's waits; one ReadLine runs at a time.
        Public Function ReadLine() As String
            SyncLock Port
                Return Port.ReadLine()
            End SyncLock
        End Function

        ' Raises DataReceived, as the framework's event thread does, while bytes wait; ends when the
        ' port that started it is closed.
        Private Sub Pump()
            Dim Chars = CType(Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {SerialData.Chars}, Nothing), SerialDataReceivedEventArgs)
            Do While Reader Is Threading.Thread.CurrentThread
                Try
                    If Port.BytesToRead > 0 Then
                        RaiseEvent DataReceived(Me, Chars)
                    Else
                        Threading.Thread.Sleep(50)
                    End If
                Catch ex As Exception
                    Threading.Thread.Sleep(50)
                End Try
            Loop
        End Sub
    End Class

End Namespace
