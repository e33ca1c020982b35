' The calls go through the stand-in of TUSBCNE1.DLL in stubs/, whose state is one per process:
' the tests stay in this one class, so xunit runs them one after another.
Public Class TUSBCNE1Tests
	''' <summary>
	''' xunit builds a new instance for each test, so this resets the shared stub state before every
	''' test.
	''' </summary>
	Public Sub New()
		Tusbs03cne1_Device_Close(-1)
	End Sub

	<Fact>
	Public Sub OpenAndClose()
		' Each further open returns the next number, 1 and then 2.
		Assert.Equal(1S, Tusbs03cne1_Device_Open(0))
		Assert.Equal(2S, Tusbs03cne1_Device_Open(1))
		Tusbs03cne1_Device_Close(-1)
		' A nonzero result shows that calls on a closed device fail.
		Assert.NotEqual(0S, Tusbs03cne1_RunStop(0, 0, 0))
		Assert.True(Tusbs03cne1_Device_Open(4) < 1)
	End Sub

	<Fact>
	Public Sub ChannelInputsAndOutputs()
		Tusbs03cne1_Device_Open(0)
		Assert.Equal(0S, Tusbs03cne1_InputInverter(0, 0, 1, 0, 1))
		Assert.Equal(0S, Tusbs03cne1_OutputInverter(0, 1, 0, 1))
		Assert.Equal(0S, Tusbs03cne1_OutputMode(0, 0, &H80, &H40))
		' Channel 2 is refused by all three calls, while channels 0 and 1 are accepted.
		Assert.NotEqual(0S, Tusbs03cne1_InputInverter(0, 2, 0, 0, 0))
		Assert.NotEqual(0S, Tusbs03cne1_OutputInverter(0, 2, 0, 0))
		Assert.NotEqual(0S, Tusbs03cne1_OutputMode(0, 2, 1, 0))
	End Sub

	<Fact>
	Public Sub CountingSettings()
		Tusbs03cne1_Device_Open(0)
		Assert.Equal(0S, Tusbs03cne1_SelMultiplier(0, 0, 4))
		Assert.Equal(0S, Tusbs03cne1_SelClearEvent(0, 1, 7))
		Assert.Equal(0S, Tusbs03cne1_SetLimitter(0, 0, 1, 0))
		' A multiplier of 3 is refused, while 4 is accepted.
		Assert.NotEqual(0S, Tusbs03cne1_SelMultiplier(0, 0, 3))
	End Sub

	<Fact>
	Public Sub SetAndReadTheCounter()
		Dim count As Integer, dir As Byte
		Tusbs03cne1_Device_Open(0)
		Assert.Equal(0S, Tusbs03cne1_WritePresetData(0, 0, 1000))
		Assert.Equal(0S, Tusbs03cne1_ReadCountCh(0, 0, count, dir))
		Assert.Equal(1000, count)
		Assert.Equal(0, dir)
		Tusbs03cne1_WritePresetData(0, 1, -250)
		Tusbs03cne1_ReadCountCh(0, 1, count, dir)
		Assert.Equal(-250, count)
		' A negative count reads back with bit &H8000000 set and dir 1, while 1000 gave dir 0.
		Assert.Equal(&H8000000, count And &H8000000)
		Assert.Equal(1, dir)
		Dim counts(1) As Integer, dirs(1) As Byte
		' Filling both elements from counts(0) needs the two-element arrays.
		Assert.Equal(0S, Tusbs03cne1_ReadCount(0, counts(0), dirs(0)))
		Assert.Equal({1000, -250}, counts)
		Assert.Equal(New Byte() {0, 1}, dirs)
		Assert.Equal(0S, Tusbs03cne1_ForcedClear(0, 0))
		Tusbs03cne1_ReadCountCh(0, 0, count, dir)
		Assert.Equal(0, count)
	End Sub

	<Fact>
	Public Sub RunAndStop()
		Tusbs03cne1_Device_Open(0)
		Assert.Equal(0S, Tusbs03cne1_RunStop(0, 0, 0))
		Assert.Equal(0S, Tusbs03cne1_RunStop(0, 0, 1))
		' Closing device 0 alone is enough to make its later RunStop fail.
		Tusbs03cne1_Device_Close(0)
		Assert.NotEqual(0S, Tusbs03cne1_RunStop(0, 0, 0))
	End Sub
End Class
