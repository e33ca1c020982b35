' Reads a preset back from channel 1 of device 0: dotnet run --project examples -- -250
Module Program
	''' <summary>
	''' Returns True for any nonzero result after printing it, so the OrElse chain in Main stops at
	''' the first call that fails.
	''' </summary>
	Function Failed(name As String, result As Short) As Boolean
		If result <> 0 Then Console.WriteLine(name & " failed: " & result)
		Return result <> 0
	End Function

	Sub Show(name As String, count As Integer)
		' Tests the &H8000000 and &H4000000 bits of the count; the SetAndReadTheCounter test shows
		' a preset of -250 setting &H8000000.
		Console.WriteLine(name & ": " & count & " minus=" & ((count And &H8000000) <> 0) & " busy=" & ((count And &H4000000) <> 0))
	End Sub

	Sub Main(args As String())
		' CInt throws on text that is not a number, and with no argument the preset is 1000.
		Dim preset As Integer = If(args.Length > 0, CInt(args(0)), 1000)
		Dim count As Integer, dir As Byte
		Dim counts(1) As Integer, dirs(1) As Byte
		Dim valid As Short = Tusbs03cne1_Device_Open(0)
		Console.WriteLine("Device_Open: " & valid)
		' An open result below 1 ends the run before any other device call.
		If valid < 1 Then Return
		' A failure returns at once, skipping the later RunStop and Device_Close.
		If Failed("SelMultiplier", Tusbs03cne1_SelMultiplier(0, 0, 4)) OrElse
			Failed("SelClearEvent", Tusbs03cne1_SelClearEvent(0, 0, 1)) OrElse
			Failed("InputInverter", Tusbs03cne1_InputInverter(0, 0, 0, 0, 0)) OrElse
			Failed("OutputInverter", Tusbs03cne1_OutputInverter(0, 0, 0, 0)) OrElse
			Failed("WritePresetData", Tusbs03cne1_WritePresetData(0, 0, preset)) OrElse
			Failed("RunStop", Tusbs03cne1_RunStop(0, 0, 0)) OrElse
			Failed("ReadCountCh", Tusbs03cne1_ReadCountCh(0, 0, count, dir)) OrElse
			Failed("ReadCount", Tusbs03cne1_ReadCount(0, counts(0), dirs(0))) Then Return
		Show("ch1", count)
		Show("ReadCount ch1", counts(0))
		Show("ReadCount ch2", counts(1))
		If Failed("RunStop", Tusbs03cne1_RunStop(0, 0, 1)) Then Return
		' Closing with -1 shuts every open device; the tests use it to reset.
		Tusbs03cne1_Device_Close(-1)
	End Sub
End Module
