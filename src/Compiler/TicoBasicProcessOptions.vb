' Stores the same process settings as ADbasicProcessOptions with the same constructor defaults.
' These are plain auto-properties with no range checks and no switch strings, so any value is
' accepted as assigned.
Imports AlreVia.Driver

Namespace Compiler
	Public Class TicoBasicProcessOptions

		Public Property ProcessTriggerSource() As ProcessTriggerSource

		Public Property ProcessNumber() As Integer

		Public Property ProcessPriority() As ProcessPriority

		Public Property LowPriorityLevel() As Integer

		Public Property InitialProcessDelay() As Integer

		Public Property OptimizeLevel() As Integer

		Public Property ProcessVersion() As Integer

		Public Sub New()
			Me.ProcessTriggerSource = AlreVia.Driver.ProcessTriggerSource.Timer
			Me.ProcessNumber = 1
			Me.ProcessPriority = AlreVia.Driver.ProcessPriority.High
			Me.LowPriorityLevel = 1
			Me.InitialProcessDelay = 1000
			Me.OptimizeLevel = 1
			Me.ProcessVersion = 1

		End Sub
	End Class

End Namespace
