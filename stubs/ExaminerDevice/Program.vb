' Stand-in for the EXAMINER instrument, a device. It answers the instrument's protocol on
' standard input and output; socat puts it behind a pseudo-terminal that the program opens
' as a serial port. Its readings come in turn from the file named on the command line, one
' integer a line, and start again at the top.
Imports System.IO
Imports System.Text

Module Program

    Private Const VERSION As String = "V1.00"

    Function Main(ByVal args As String()) As Integer
        Dim readings As New List(Of Integer)
        For Each line As String In File.ReadAllLines(args(0))
            If line.Trim <> "" Then readings.Add(CInt(line))
        Next
        Dim nextReading As Integer = 0
        Dim input As Stream = Console.OpenStandardInput
        Dim output As Stream = Console.OpenStandardOutput
        Dim command As New StringBuilder
        Dim b As Integer = input.ReadByte
        Do While b >= 0
            If b = 13 Then
                Dim answer As String = ""
                Dim c As String = command.ToString
                If c = "?" Then
                    answer = "EXAMINER " & VERSION
                ElseIf c.Length = 2 AndAlso c(0) = "M"c AndAlso Char.IsDigit(c(1)) Then
                    answer = "MODE" & c(1)
                ElseIf c.Length = 2 AndAlso c(0) = "G"c AndAlso Char.IsDigit(c(1)) Then
                    answer = "GAIN" & c(1)
                ElseIf c = "R" Then
                    answer = "READING = " & readings(nextReading).ToString.PadLeft(6)
                    nextReading = (nextReading + 1) Mod readings.Count
                End If
                ' L1/L0, P1/P0 and D1/D0 switch the LED and the supplies and answer nothing.
                Dim bytes As Byte() = Encoding.ASCII.GetBytes(answer)
                output.Write(bytes, 0, bytes.Length)
                output.Flush()
                command.Clear()
            ElseIf b <> 10 Then
                command.Append(ChrW(b))
            End If
            b = input.ReadByte
        Loop
        Return 0
    End Function

End Module
