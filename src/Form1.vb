' Reads a port name, a timer interval, a per-character delay and display lines from DemoData.txt,
' then sends those lines out a serial port in a loop. Each pass sends a form-feed clear and writes
' one line a character at a time, then restarts the timer. The timer's tick stops it and starts
' the next pass. Start minimizes the form, and Stop closes the port and ends the program.
Imports System
Imports System.IO.Ports
Imports System.Threading

Public Class Form1
    Dim delay As Integer
    Dim data As New ArrayList
    Dim x As Integer
    Dim y As Integer
    Dim interdelay As Integer

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Button1.Enabled = False
        Button2.Enabled = True
        Me.WindowState = FormWindowState.Minimized
        y = -1
        GetData()
        ' GetData must run first, because it sets the port name that Open uses.
        SerialPort1.Open()
        Outit()
    End Sub

    Private Sub GetData()
        ' The first three lines are taken as port name, timer milliseconds and character-delay
        ' milliseconds, and every later line is data; a non-numeric value on the second or third
        ' line makes CInt throw.
        Using infil As New IO.StreamReader("DemoData.txt")
            SerialPort1.PortName = infil.ReadLine
            Timer1.Interval = CInt(infil.ReadLine)
            interdelay = CInt(infil.ReadLine)
            Do While infil.EndOfStream = False
                data.Add(infil.ReadLine)
            Loop
        End Using
        x = data.Count
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopping first keeps further ticks from starting an overlapping pass while the awaited
        ' character delays run.
        Timer1.Stop()
        Outit()
    End Sub

    Private Async Sub Outit()
        y = y + 1
        ' Start sets y to -1 and it advances before use, so with x = 3 lines show as 0, 1, 2, 0...
        ' With no data lines only the clear is sent.
        If y = x Then y = 0
        Dim outdat As String = If(x = 0, "", CStr(data(y)))
        SerialPort1.Write(Chr(12))
        For i = 1 To outdat.Length
            SerialPort1.Write(Mid(outdat, i, 1))
            ' A zero delay skips the await, so the whole line is written without yielding.
            If interdelay = 0 Then Continue For
            Await Tasks.Task.Delay(interdelay)
        Next
        Timer1.Start()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SerialPort1.Close()
        End
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Button1.Enabled = True
        Button2.Enabled = False
    End Sub
End Class
