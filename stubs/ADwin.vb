' Stand-in for the data-acquisition device and its control library, which can't be had here.
' It simulates the device process from the time elapsed whenever a member is called: once a
' cycle of Globaldelay ticks the process writes the cycle count 1, 2, 3, ... into FIFO 1; when
' the FIFO is full the value is lost and Par_1 becomes 1.

Public Interface ADwin
    Property DeviceNo As Integer
    Property Show_Errors As Integer
    Property Last_Error As Integer
    Sub Boot(Filename As String)
    Sub Load_Process(Filename As String)
    Sub Start_Process(Application_Number As Integer)
    Sub Set_Globaldelay(Integer_No As Integer, Globaldelay As Integer)
    Function Fifo_Full(Fifo_No As Integer) As Integer
    Sub GetFifo_Long(No As Integer, ByRef Var_l As Integer, Count As Integer)
    Function Get_Par(Index As Integer) As Integer
    Function Get_Last_Error_Text(Error_No As Integer) As String
End Interface

Public Class ADwinClass
    Implements ADwin

    Private Const ProcessFileNotFound As Integer = 1 ' the stand-in's own error number
    Private Const TickNs As Double = 25
    Private Const FifoSize As Integer = 100000

    Private ReadOnly clock As Stopwatch = Stopwatch.StartNew()
    Private ReadOnly fifo(FifoSize - 1) As Integer
    Private loaded As Boolean
    Private running As Boolean
    Private delay As Integer = 1000 ' ticks a cycle until Set_Globaldelay
    Private accountedNs As Double ' the time up to which cycles have run
    Private cycles As Integer
    Private first As Integer ' where the oldest unread value stands
    Private unread As Integer
    Private par1 As Integer

    Public Property DeviceNo As Integer Implements ADwin.DeviceNo
    Public Property Show_Errors As Integer Implements ADwin.Show_Errors
    Public Property Last_Error As Integer Implements ADwin.Last_Error

    Public Sub Boot(Filename As String) Implements ADwin.Boot
        loaded = False
        running = False
        unread = 0
        par1 = 0
    End Sub

    Public Sub Load_Process(Filename As String) Implements ADwin.Load_Process
        If File.Exists(Filename) Then
            loaded = True
        Else
            Last_Error = ProcessFileNotFound
        End If
    End Sub

    Public Sub Start_Process(Application_Number As Integer) Implements ADwin.Start_Process
        running = loaded
        cycles = 0
        accountedNs = NowNs()
    End Sub

    Public Sub Set_Globaldelay(Integer_No As Integer, Globaldelay As Integer) Implements ADwin.Set_Globaldelay
        RunProcess()
        delay = Globaldelay
    End Sub

    Public Function Fifo_Full(Fifo_No As Integer) As Integer Implements ADwin.Fifo_Full
        RunProcess()
        Return unread
    End Function

    ' Takes the Count oldest values out into Var_l and the array elements after it.
    Public Sub GetFifo_Long(No As Integer, ByRef Var_l As Integer, Count As Integer) Implements ADwin.GetFifo_Long
        RunProcess()
        For i As Integer = 0 To Count - 1
            Store(Unsafe.Add(Var_l, i), fifo(first))
            first = (first + 1) Mod FifoSize
            unread -= 1
        Next
    End Sub

    Public Function Get_Par(Index As Integer) As Integer Implements ADwin.Get_Par
        RunProcess()
        Return If(Index = 1, par1, 0)
    End Function

    Public Function Get_Last_Error_Text(Error_No As Integer) As String Implements ADwin.Get_Last_Error_Text
        If Error_No = ProcessFileNotFound Then Return "Process file not found."
        Return "Unknown error."
    End Function

    Private Function NowNs() As Double
        Return clock.Elapsed.Ticks * 100.0
    End Function

    ' Runs the cycles that have passed since the last call.
    Private Sub RunProcess()
        If Not running Then Return
        Dim due As Long = CLng(Math.Floor((NowNs() - accountedNs) / (delay * TickNs)))
        accountedNs += due * delay * TickNs
        For i As Long = 1 To due
            cycles += 1
            If unread = FifoSize Then
                par1 = 1
            Else
                fifo((first + unread) Mod FifoSize) = cycles
                unread += 1
            End If
        Next
    End Sub

    Private Shared Sub Store(ByRef target As Integer, value As Integer)
        target = value
    End Sub
End Class
