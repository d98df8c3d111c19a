''' <summary>
''' Counts 1 to 10 on a new thread, raising Progress about once a second, then Done.
''' </summary>
Public Class MyThread
	Public Event Progress(Progress As Integer)
	Public Event Done()

	Private m_Thread As System.Threading.Thread

	Public Sub [Start]()
		m_Thread = New System.Threading.Thread(AddressOf Me.ThreadStart)
		m_Thread.Start()
	End Sub

	Private Sub ThreadStart()
		For i As Integer = 1 To 10
			System.Threading.Thread.Sleep(1000)

			' Raised on the worker thread, so handlers run off the caller's thread.
			RaiseEvent Progress(i)
		Next

		RaiseEvent Done()
	End Sub

End Class
