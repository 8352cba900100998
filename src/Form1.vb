Option Explicit On
Friend Class Form1
	Inherits System.Windows.Forms.Form
	
	Public Cancel As Boolean 'Interruption switch to keep acquisition under control
	
	Private AxADwin1 As ADWINCONTROLLib.ADwin
	
	Private Sub Form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Cancel = False 'Initialise the interrupt switch
		
		AxADwin1 = New ADWINCONTROLLib.ADwinClass
		
		AxADwin1.DeviceNo = 336 'Set the device number to your ADwin system's, if you have more than only one
		AxADwin1.Show_Errors = 0 'Set errors off we use the errorcheck function here
		
	End Sub
	
	Private Sub Form1_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		StopBtn_Click(StopBtn, New System.EventArgs())
	End Sub
	
	Private Sub StartBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StartBtn.Click
		Dim Par_1 As Integer
		' Indices run 0 to 10000; index 0 stays unused because reads fill elements 1 to 10000.
		Dim Data_Long1(10000) As Integer
		Dim Fifo_Count1 As Integer
		Dim ii As Short
		
		StartBtn.Enabled = False
		StopBtn.Enabled = True
		
		Label1.Text = ""
		AxADwin1.Boot("C:\ADwin\ADwin11.btl")
		If errorcheck = True Then GoTo Err
		
		'Load and start the Process one time!
		AxADwin1.Load_Process("Fifo_to_PC.TB1")
		If errorcheck = True Then GoTo Err
		AxADwin1.Start_Process(Application_Number:=1)
		If errorcheck = True Then GoTo Err
		AxADwin1.Set_Globaldelay(Integer_No:=1, Globaldelay:=350)
		'350 * timertime -> allowed max delay can be calculated with the help of the timeraccess function at runtime
		'or set it and see if the process has unread fifo values.
		'If so the globalvalue is to low set it higher,
		'if not everhthing is ok.
		If errorcheck = True Then GoTo Err
		
		'read data from Process 1
		Do While Cancel = False
			Fifo_Count1 = AxADwin1.Fifo_Full(Fifo_No:=1)
			If errorcheck = True Then GoTo Err
			
			Text1.Text = CStr(Fifo_Count1)
			' Only full blocks of 10000 are read; fewer unread values wait in the Fifo.
			If Fifo_Count1 >= 10000 Then
				AxADwin1.GetFifo_Long(No:=1, Var_l:=Data_Long1(1), Count:=10000)
				If errorcheck = True Then GoTo Err
				List1.Items.Clear()
				' The last ten values of the block just read.
				For ii = 9991 To 10000
					List1.Items.Add(CStr(Data_Long1(ii)))
				Next 
			End If
			
			Par_1 = AxADwin1.Get_Par(Index:=1)
			If errorcheck = True Then GoTo Err
			If Par_1 = 1 Then
				Label1.Text = "Data Leakage ! Increase the globaldelay value."
			End If

			' The loop runs on the UI thread, so DoEvents is what lets a Stop click or form close
			' set Cancel; without it the loop never ends.
			Application.DoEvents()
		Loop 
		
Err: 
		StartBtn.Enabled = True
		StopBtn.Enabled = False
		' Reset so the next Start enters the loop.
		Cancel = False
	End Sub
	
	Function errorcheck() As Boolean 'General Errorcheck function
		Dim Error_No As Integer
		
		Error_No = AxADwin1.Last_Error
		
		If Error_No <> 0 Then
			MessageBox.Show("ADwin-Error No.: " & Error_No.ToString & " - " & AxADwin1.Get_Last_Error_Text(Error_No), "ADwin-Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			' Cleared so the next check does not report the same error again.
			AxADwin1.Last_Error = 0
			errorcheck = True
		Else
			errorcheck = False
		End If
	End Function
	
	Private Sub StopBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StopBtn.Click
		Cancel = True 'Set interruption switch on
	End Sub

End Class
