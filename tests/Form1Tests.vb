' Form1's jobs, run as the program runs them: Start's loop pumps events, so a timer acts from
' inside it. Ticks only look and click; the checks come after Start has returned.
Public Class Form1Tests

    ' Clicks Start; until it returns, act runs every 50 ms, and Stop is clicked after ten seconds.
    ' Gives the seconds that Start took.
    Private Shared Function Acquire(form As Form1, act As Action) As Double
        ' Started before the timer and the Start click, so both the ten-second limit and the
        ' returned duration count from the moment Start is pressed.
        Dim watch = Stopwatch.StartNew()
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       ' Ticks are handled on the UI thread while Start's loop
                                       ' pumps events. Past ten seconds the handler clicks Stop
                                       ' instead of acting, so a run whose act never stops it
                                       ' still ends.
                                       If watch.Elapsed.TotalSeconds > 10 Then form.StopBtn.PerformClick() Else act()
                                   End Sub
            timer.Start()
            ' PerformClick returns only when Start's loop has ended. Disposing the timer right
            ' after keeps it from firing into later tests.
            form.StartBtn.PerformClick()
        End Using
        ' Callers check this is under 10 to show that their act, not the ten-second Stop, ended
        ' the loop.
        Return watch.Elapsed.TotalSeconds
    End Function

    Private Shared Sub StopAfterABlock(form As Form1)
        If form.List1.Items.Count = 10 Then form.StopBtn.PerformClick()
    End Sub

    <Fact>
    Public Sub StartOpensForm1ReadyToStart()
        Dim opened As Form1 = Nothing
        Dim startEnabled, stopEnabled As Boolean
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       ' Main creates the form itself, so it is looked up here.
                                       ' Its buttons are read while it is open, and Close ends the
                                       ' message loop so Main can return.
                                       opened = Application.OpenForms.OfType(Of Form1)().FirstOrDefault()
                                       If opened Is Nothing Then Return
                                       startEnabled = opened.StartBtn.Enabled
                                       stopEnabled = opened.StopBtn.Enabled
                                       opened.Close()
                                   End Sub
            timer.Start()
            Global.Fifo_to_PC.My.MyApplication.Main(New String() {})
        End Using
        Assert.NotNull(opened)
        Assert.True(startEnabled)
        Assert.False(stopEnabled)
    End Sub

    <Fact>
    Public Sub AcquireShowsTheLastTenValuesOfEachBlock()
        Using form As New Form1()
            form.Show()
            ' The assertions expect each block to end on a multiple of 10000, so a tenth value of
            ' at least 30000 means at least the third such block.
            Acquire(form, Sub() If form.List1.Items.Count = 10 AndAlso CInt(form.List1.Items(9)) >= 30000 Then form.StopBtn.PerformClick())
            Dim last = CInt(form.List1.Items(9))
            Assert.True(last >= 30000 AndAlso last Mod 10000 = 0, "last value " & last)
            ' For example, a last value of 30000 expects "29991" through "30000", in order.
            Assert.Equal(Enumerable.Range(last - 9, 10).Select(Function(v) CStr(v)), form.List1.Items.Cast(Of String)())
            Assert.True(Integer.Parse(form.Text1.Text) >= 0)
            ' Empty means no leakage warning was shown.
            Assert.Equal("", form.Label1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StopResetsTheButtonsAndStartRunsAgain()
        Using form As New Form1()
            form.Show()
            Acquire(form, Sub() StopAfterABlock(form))
            Assert.True(form.StartBtn.Enabled)
            Assert.False(form.StopBtn.Enabled)
            ' Cleared so that the second count holds only the second run's entries.
            form.List1.Items.Clear()
            Acquire(form, Sub() StopAfterABlock(form))
            Assert.Equal(10, form.List1.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub HeldLoopLeaksDataAndWarns()
        Using form As New Form1()
            form.Show()
            Dim held = False
            Acquire(form, Sub()
                              If Not held Then
                                  held = True
                                  Threading.Thread.Sleep(1500) ' the FIFO fills in under a second
                              ElseIf form.Label1.Text <> "" Then
                                  form.StopBtn.PerformClick()
                              End If
                          End Sub)
            Assert.Equal("Data Leakage ! Increase the globaldelay value.", form.Label1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingDuringAcquisitionEndsTheLoop()
        Dim form As New Form1()
        form.Show()
        ' Closing from inside the loop must end it before the ten-second Stop. The form is
        ' disposed because it was shown modelessly.
        Assert.True(Acquire(form, AddressOf form.Close) < 10)
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub DeviceErrorIsReportedClearedAndEndsTheAcquisition()
        ' Restored in Finally so that later tests find the process file again.
        Dim folder = Environment.CurrentDirectory
        Dim message As String = Nothing
        Dim closeBox = Sub()
                           Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Text = "ADwin-Error")
                           If box Is Nothing Then Return
                           ' Mono's message box draws its text from this field.
                           message = CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                           box.Close()
                       End Sub
        Using form As New Form1()
            form.Show()
            Environment.CurrentDirectory = IO.Path.GetTempPath() ' no process file there
            Try
                Assert.True(Acquire(form, closeBox) < 10)
            Finally
                Environment.CurrentDirectory = folder
            End Try
            Assert.Equal("ADwin-Error No.: 1 - Process file not found.", message)
            Assert.Empty(form.List1.Items)
            Assert.True(form.StartBtn.Enabled)
            Assert.False(form.StopBtn.Enabled)
            ' Cleared: with the file found, the next Start reports nothing.
            message = Nothing
            Acquire(form, Sub()
                              ' The box is still looked for, so message stays Nothing only if no
                              ' error box opened.
                              closeBox()
                              StopAfterABlock(form)
                          End Sub)
            Assert.Null(message)
            Assert.Equal(10, form.List1.Items.Count)
        End Using
    End Sub
End Class
