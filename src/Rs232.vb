Imports System.IO.Ports

''' <summary>
''' The serial port the instrument talks on. Read waits for a whole answer and throws on
''' time-out, which the callers take as "no instrument" or a failed reading.
''' </summary>
Public Class Rs232

    Public Enum DataParity
        Parity_None
    End Enum

    Public Enum DataStopBit
        StopBit_1
    End Enum

    Private Const READ_TIMEOUT_MS As Integer = 500

    Private mPort As New SerialPort
    Private mInputStreamString As String = ""

    ' The port scan reuses one object, and a Read that timed out leaves the port open, so an
    ' open port is closed first.
    Public Sub Open(ByVal Port As Integer, ByVal BaudRate As Integer, ByVal DataBits As Integer, ByVal Parity As DataParity, ByVal StopBit As DataStopBit, ByVal BufferSize As Integer)
        Close()
        mPort.PortName = "COM" & Port.ToString
        mPort.BaudRate = BaudRate
        mPort.DataBits = DataBits
        ' Each enum holds only the setting the callers use: no parity, one stop bit.
        mPort.Parity = IO.Ports.Parity.None
        mPort.StopBits = StopBits.One
        mPort.ReadBufferSize = BufferSize
        mPort.ReadTimeout = READ_TIMEOUT_MS
        mPort.Open()
        ' A Windows port starts empty; a pseudo-terminal keeps what was left unread at a close.
        mPort.DiscardInBuffer()
    End Sub

    Public Sub Close()
        If mPort.IsOpen Then mPort.Close()
    End Sub

    Public Sub Write(ByVal Data As String)
        mPort.Write(Data)
    End Sub

    ' Waits for exactly Count characters and leaves them in InputStreamString.
    Public Sub Read(ByVal Count As Integer)
        Dim buffer(Count - 1) As Char
        Dim received As Integer = 0
        Dim deadline As Integer = Environment.TickCount + READ_TIMEOUT_MS
        mInputStreamString = ""
        Do While received < Count
            If Environment.TickCount - deadline > 0 Then Throw New TimeoutException("Read " & received & " of " & Count & " characters.")
            received += mPort.Read(buffer, received, Count - received)
        Loop
        mInputStreamString = New String(buffer)
    End Sub

    Public ReadOnly Property InputStreamString() As String
        Get
            Return mInputStreamString
        End Get
    End Property

    ' Callers also clear after a failure, outside their Try blocks, when no port may be open
    ' or the device may be gone; the next Read reports that.
    Public Sub ClearInputBuffer()
        Try
            If mPort.IsOpen Then mPort.DiscardInBuffer()
        Catch ex As IO.IOException
        End Try
    End Sub

    ' The size of a port that is open can't change; it applies from the next Open.
    Public WriteOnly Property BufferSize() As Integer
        Set(ByVal Value As Integer)
            If Not mPort.IsOpen Then mPort.ReadBufferSize = Value
        End Set
    End Property

End Class
