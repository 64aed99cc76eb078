' Holds the settings for compiling one process, and keeps a ready-made command-line switch string
' beside each value. Each property setter rebuilds that string whenever the value is assigned.
' Setters that check ranges throw ArgumentException before storing anything, so a value and its
' switch always change together. The constructor sends every default through those setters, so
' every switch field is filled before CreateCommandLineArguments gathers them into a list. The
' low-priority level switch is added only when the priority is Low.
Imports System
Imports System.Math
Imports AlreVia.Driver
Imports System.Collections.Generic

Namespace Compiler
	Public Class ADbasicProcessOptions

		''' <summary>
		''' Only the ProcessTriggerSource setter writes this field, so it always matches
		''' _ProcessTriggerSource.
		''' </summary>
		Private _ProcessTriggerSourceSwitch As String

		Private _ProcessTriggerSource As ProcessTriggerSource
		Public Property ProcessTriggerSource() As ProcessTriggerSource
			Get
				Return _ProcessTriggerSource
			End Get
			Set(ByVal Value As ProcessTriggerSource)
				' Only Timer and External map to a switch. Any other enum value throws before the
				' stored value is replaced.
				Select Case Value
					Case ProcessTriggerSource.Timer
						_ProcessTriggerSourceSwitch = "/ET"
					Case ProcessTriggerSource.External
						_ProcessTriggerSourceSwitch = "/EE"
					Case Else
						Throw New ArgumentException("Invalid Process Trigger Source " & Value)
				End Select
				_ProcessTriggerSource = Value
			End Set
		End Property

		Private _ProcessNumberSwitch As String
		Private _ProcessNumber As Integer
		Public Property ProcessNumber() As Integer
			Get
				Return _ProcessNumber
			End Get
			Set(ByVal Value As Integer)
				' Accepts 1 to 15 inclusive. For example, 3 gives "/PN3".
				If Value < 1 Or Value > 15 Then
					Throw New ArgumentException("Invalid Process Number " & Value)
				End If
				_ProcessNumber = Value
				_ProcessNumberSwitch = "/PN" & _ProcessNumber
			End Set
		End Property

		Private _ProcessPrioritySwitch As String
		Private _ProcessPriority As ProcessPriority
		Public Property ProcessPriority() As ProcessPriority
			Get
				Return _ProcessPriority
			End Get
			Set(ByVal Value As ProcessPriority)
				Select Case Value
					Case ProcessPriority.High
						_ProcessPrioritySwitch = "/PH"
					Case ProcessPriority.Low
						_ProcessPrioritySwitch = "/PL"
					Case Else
						Throw New ArgumentException("Invalid Process Priority " & Value)
				End Select
				_ProcessPriority = Value
			End Set
		End Property


		Private _LowPriorityLevelSwitch As String
		Private _LowPriorityLevel As Integer
		Public Property LowPriorityLevel() As Integer
			Get
				Return _LowPriorityLevel
			End Get
			Set(ByVal Value As Integer)
				' Accepts -10 to 10. For example, -2 gives "/PL-2", which starts with the same
				' "/PL" text as the Low priority switch.
				If Value < -10 Or Value > 10 Then
					Throw New ArgumentException("Invalid Low Priority Level " & Value)
				End If
				_LowPriorityLevel = Value
				_LowPriorityLevelSwitch = "/PL" & _LowPriorityLevel
			End Set
		End Property

		Private _InitialProcessDelaySwitch As String
		Private _InitialProcessDelay As Integer
		Public Property InitialProcessDelay() As Integer
			Get
				Return _InitialProcessDelay
			End Get
			Set(ByVal Value As Integer)
				' Any value of 1 or more is accepted. The default of 1000 gives "/PD1000".
				If Value < 1 Then
					Throw New ArgumentException("Invalid Initial Process Delay " & Value)
				End If
				_InitialProcessDelay = Value
				_InitialProcessDelaySwitch = "/PD" & _InitialProcessDelay
			End Set
		End Property

		Private _OptimizeLevelSwitch As String
		Private _OptimizeLevel As Integer
		Public Property OptimizeLevel() As Integer
			Get
				Return _OptimizeLevel
			End Get
			Set(ByVal Value As Integer)
				' Accepts 0 to 2. For example, 2 gives "/O2".
				If Value < 0 Or Value > 2 Then
					Throw New ArgumentException("Invalid Optimize Level " & Value)
				End If
				_OptimizeLevel = Value
				_OptimizeLevelSwitch = "/O" & Me._OptimizeLevel
			End Set
		End Property

		Private _ProcessVersionSwitch As String
		Private _ProcessVersion As Integer
		Public Property ProcessVersion() As Integer
			Get
				Return _ProcessVersion
			End Get
			Set(ByVal Value As Integer)
				' There is no range check here, so any integer, including a negative one, becomes
				' a switch.
				_ProcessVersion = Value
				_ProcessVersionSwitch = "/V" & _ProcessVersion
			End Set
		End Property

		Private _CreateDebugInformationSwitch As String
		Private _CreateDebugInformation As Boolean
		Public Property CreateDebugInformation() As Boolean
			Get
				Return _CreateDebugInformation
			End Get
			Set(ByVal Value As Boolean)
				_CreateDebugInformation = Value
				' False stores an empty string, and CreateCommandLineArguments still adds it to
				' the list as an empty entry.
				_CreateDebugInformationSwitch = If(_CreateDebugInformation, "/D", "")
			End Set
		End Property

		Private _CreateTimingInformationSwitch As String
		Private _CreateTimingInformation As Boolean
		Public Property CreateTimingInformation() As Boolean
			Get
				Return _CreateTimingInformation
			End Get
			Set(ByVal Value As Boolean)
				_CreateTimingInformation = Value
				_CreateTimingInformationSwitch = If(_CreateTimingInformation, "/T", "")
			End Set
		End Property

		''' <summary>
		''' Each argument goes through its property setter, so an out-of-range argument throws here
		''' and no instance is returned.
		''' </summary>
		Sub New(Optional ByVal processTriggerSource As ProcessTriggerSource = AlreVia.Driver.ProcessTriggerSource.Timer, _
		 Optional ByVal processNumber As Integer = 1, _
		 Optional ByVal processPriority As ProcessPriority = AlreVia.Driver.ProcessPriority.High, _
		  Optional ByVal lowPriorityLevel As Integer = 1, _
		 Optional ByVal initialProcessDelay As Integer = 1000, _
		 Optional ByVal optimizeLevel As Integer = 1, _
		 Optional ByVal processVersion As Integer = 1, _
		 Optional ByVal createDebugInformation As Boolean = False, _
		 Optional ByVal createTimingInformation As Boolean = False)

			Me.ProcessTriggerSource = processTriggerSource
			Me.ProcessNumber = processNumber
			Me.ProcessPriority = processPriority
			Me.LowPriorityLevel = lowPriorityLevel
			Me.InitialProcessDelay = initialProcessDelay
			Me.OptimizeLevel = optimizeLevel
			Me.ProcessVersion = processVersion
			Me.CreateDebugInformation = createDebugInformation
			Me.CreateTimingInformation = createTimingInformation

		End Sub

		''' <summary>
		''' Adds the switches in a fixed order. With all defaults the result is "/ET", "/PN1",
		''' "/PH", "/PD1000", "/O1", "/V1", "", "".
		''' </summary>
		Function CreateCommandLineArguments() As List(Of String)

			Dim argumentList As New List(Of String)

			argumentList.Add(_ProcessTriggerSourceSwitch)
			argumentList.Add(_ProcessNumberSwitch)
			argumentList.Add(_ProcessPrioritySwitch)
			argumentList.Add(_InitialProcessDelaySwitch)
			argumentList.Add(_OptimizeLevelSwitch)
			argumentList.Add(_ProcessVersionSwitch)
			argumentList.Add(_CreateDebugInformationSwitch)
			argumentList.Add(_CreateTimingInformationSwitch)

			' The level switch goes last and only for Low. For example, Low with level 3 adds
			' "/PL3" right after "/PL".
			If (_ProcessPriority = ProcessPriority.Low) Then
				argumentList.Add(_LowPriorityLevelSwitch)
			End If
			Return argumentList

        End Function
	End Class
End Namespace
