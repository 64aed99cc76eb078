Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Collections.ObjectModel

Namespace Driver
	''' <exclude/>
	Public Class OneBasedList(Of T)
		Implements IList(Of T)

		''' <summary>
		''' Public indexes are one-based. Index 1 maps to _List(0), and index 80 maps to _List(79).
		''' </summary>
		Private _List As List(Of T)
		Private _IsReadOnly As Boolean

		''' <exclude/>
		Public Sub New()
			_List = New List(Of T)
			_IsReadOnly = False
		End Sub

		''' <exclude/>
		Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of T).Count
			Get
				Return _List.Count
			End Get
		End Property

		''' <exclude/>
		Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of T).IsReadOnly
			Get
				Return _IsReadOnly
			End Get
		End Property

		''' <exclude/>
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		Public Sub MakeReadOnly()
			' This is one-way, because nothing resets the flag. After it, every mutator throws,
			' while reads, Contains, IndexOf and CopyTo still work.
			_IsReadOnly = True
		End Sub

		''' <exclude/>
		Default Public Property Item(ByVal index As Integer) As T Implements System.Collections.Generic.IList(Of T).Item
			Get
				' Each Check method returns an exception instead of throwing it, so each check
				' below has to throw it itself.
				Dim e As Exception = Nothing

				' The range check depends on the element type. Data and Fifo use the data range,
				' Parameter and FParameter use the parameter range, and Process uses the process
				' range.
				If GetType(T) Is GetType(Data) Or GetType(T) Is GetType(Fifo) Then
					e = Driver.Tools.CheckDataNumber(index)
					If Not e Is Nothing Then Throw e
				End If

				If GetType(T) Is GetType(Parameter) Or GetType(T) Is GetType(FParameter) Then
					e = Driver.Tools.CheckParameterNumber(index)
					If Not e Is Nothing Then Throw e
				End If

				If GetType(T) Is GetType(Process) Then
					e = Driver.Tools.CheckProcessNumber(index)
					If Not e Is Nothing Then Throw e
				End If

				' Other element types get no range check here, so index 0 or past Count fails
				' inside List with its own exception.
				Return _List(index - 1)
			End Get
			Set(ByVal value As T)
				' The setter checks only the read-only flag. It applies no range check for the
				' element type.
				If IsReadOnly Then Throw New InvalidOperationException("The list is read only.")
				_List(index - 1) = value
			End Set
		End Property

		''' <exclude/>
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		Public Sub Add(ByVal item As T) Implements System.Collections.Generic.ICollection(Of T).Add
			If IsReadOnly Then Throw New InvalidOperationException("The list is read only.")
			_List.Add(item)
		End Sub

		''' <exclude/>
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		Public Sub Clear() Implements System.Collections.Generic.ICollection(Of T).Clear
			If IsReadOnly Then Throw New InvalidOperationException("The list is read only.")
			_List.Clear()
		End Sub

		''' <exclude/>
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		Public Function Contains(ByVal item As T) As Boolean Implements System.Collections.Generic.ICollection(Of T).Contains
			Return _List.Contains(item)
		End Function

		''' <exclude/>
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		Public Sub CopyTo(ByVal array() As T, ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of T).CopyTo
			_List.CopyTo(array, arrayIndex)
		End Sub

		''' <exclude/>
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		Public Function Remove(ByVal item As T) As Boolean Implements System.Collections.Generic.ICollection(Of T).Remove
			If IsReadOnly Then Throw New InvalidOperationException("The list is read only.")
			Return _List.Remove(item)
		End Function

		''' <exclude/>
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of T) Implements System.Collections.Generic.IEnumerable(Of T).GetEnumerator
			Return _List.GetEnumerator
		End Function

		''' <exclude/>
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		Public Function IndexOf(ByVal item As T) As Integer Implements System.Collections.Generic.IList(Of T).IndexOf
			Dim index As Integer = _List.IndexOf(item)
			' A missing item gives -1 unchanged. A found item gives its one-based position, so the
			' first element returns 1.
			If (index < 0) Then Return index
			Return index + 1
		End Function

		''' <exclude/>
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		Public Sub Insert(ByVal index As Integer, ByVal item As T) Implements System.Collections.Generic.IList(Of T).Insert
			If IsReadOnly Then Throw New InvalidOperationException("The list is read only.")
			_List.Insert(index - 1, item)
		End Sub

		''' <exclude/>
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		Public Sub RemoveAt(ByVal index As Integer) Implements System.Collections.Generic.IList(Of T).RemoveAt
			If IsReadOnly Then Throw New InvalidOperationException("The list is read only.")
			_List.RemoveAt(index - 1)
		End Sub

		''' <exclude/>
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		Public Function GetCollectionEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
			Return _List.GetEnumerator
		End Function
	End Class

	''' <summary>
	''' This list holds the one-based Parameter objects. Bulk reads go straight to the device in one
	''' native call.
	''' </summary>
	Public Class ParameterList
		Inherits OneBasedList(Of Parameter)
		Private _AlreViaSystem As AlreViaSystem

		''' <exclude/>
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		Friend Sub New(ByVal alreviaSystem As AlreViaSystem)
			_AlreViaSystem = alreviaSystem
		End Sub

		Public Function GetAsArray() As Integer()
			' This reads all parameters 1 to Parameter.MaxIndex, which is 80, into an 80-element
			' zero-based array.
			Return GetAsArray(1, Parameter.MaxIndex, FirstArrayIndex.Zero)
		End Function

		Public Function GetAsArray(ByVal firstArrayIndex As FirstArrayIndex) As Integer()
			' Check parameter values
			Dim e As Exception = Tools.CheckEnum(GetType(FirstArrayIndex), firstArrayIndex, "firstArrayIndex")
			If Not e Is Nothing Then Throw e
			Return GetAsArray(1, Parameter.MaxIndex, firstArrayIndex)
		End Function

		Public Function GetAsArray(ByVal startParameter As Integer, ByVal count As Integer) As Integer()
			Return GetAsArray(startParameter, count, FirstArrayIndex.Zero)
		End Function

		Public Function GetAsArray(ByVal startParameter As Integer, ByVal count As Integer, ByVal firstArrayIndex As FirstArrayIndex) As Integer()
			' Check parameter values
			Dim e As Exception = Tools.CheckEnum(GetType(FirstArrayIndex), firstArrayIndex, "firstArrayIndex")
			If Not e Is Nothing Then Throw e
			' The array length is count plus the enum's integer value, and the data starts at that
			' same value. If the value converts to 1, a count of 10 gives 11 elements with data in
			' slots 1 to 10, and slot 0 stays 0.
			Dim pcArray As Integer() = New Integer(count - 1 + CInt(firstArrayIndex)) {}
			GetAsArray(startParameter, count, pcArray, CInt(firstArrayIndex))
			Return pcArray
		End Function

		''' <summary>
		''' The checks run in this order: start number, then start plus count within the parameter
		''' limit, then room in pcArray from pcArrayIndex. The native call runs only after all three
		''' pass.
		''' </summary>
		Public Sub GetAsArray(ByVal startParameter As Integer, ByVal count As Integer, ByVal pcArray() As Integer, ByVal pcArrayIndex As Integer)
			Dim e As Exception

			' Check parameter values
			e = Tools.CheckParameterNumber(startParameter)
			If Not e Is Nothing Then Throw e

			e = Tools.CheckParameterLimit(startParameter, count)
			If Not e Is Nothing Then Throw e

			e = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
			If Not e Is Nothing Then Throw e

			' Execute function
			Dim err As Integer
			' The call fills pcArray from pcArrayIndex onward and reports its result in err. A
			' non-zero err becomes a AlreViaSystemException.
			_AlreViaSystem.NativeMethods.GetParAll(startParameter, count, pcArray, pcArrayIndex, err)
			If err <> 0 Then Throw New AlreViaSystemException(err)
		End Sub
	End Class

	Public Class Parameter
		Private _alreviaSystem As AlreViaSystem
		''' <summary>
		''' The number is not checked at construction. Both the getter and the setter check it on
		''' every access.
		''' </summary>
		Private _parameterNumber As Integer
		Public Shared ReadOnly MaxIndex As Integer = 80

		Friend Sub New(ByVal alreviaSystem As AlreViaSystem, ByVal parameterNumber As Integer)
			_alreviaSystem = alreviaSystem
			_parameterNumber = parameterNumber
		End Sub

		''' <summary>
		''' read or write a parameter value
		''' </summary>
		''' <value>
		''' parameter value
		''' </value>
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations")> _
		Public Property Value() As Integer
			Get
				' Check parameter value
				Dim e As Exception = Tools.CheckParameterNumber(_parameterNumber)
				If Not e Is Nothing Then Throw e

				' Execute function
				Dim err As Integer
				' A non-zero err from the device is thrown, and returnValue is discarded.
				Dim returnValue = _alreviaSystem.NativeMethods.GetPar(_parameterNumber, err)
				If err <> 0 Then Throw New AlreViaSystemException(err)
				Return returnValue
			End Get
			Set(ByVal value As Integer)
				Dim err As Integer = 0

				' Check parameter value
				Dim e As Exception = Tools.CheckParameterNumber(_parameterNumber)
				If Not e Is Nothing Then Throw e

				' Execute function
				_alreviaSystem.NativeMethods.SetPar(_parameterNumber, value, err)
				If err <> 0 Then Throw New AlreViaSystemException(err)
			End Set
		End Property
	End Class

	''' <summary>
	''' read-only collection of <see cref="Process"/>-objects.
	''' </summary>
	Public Class ReadOnlyProcessList
		Inherits ReadOnlyCollection(Of Process)
		Private _ProcessList As OneBasedList(Of Process)

		Public Sub New(ByVal processList As OneBasedList(Of Process))
			' Me(i) in Load goes through the wrapped list's indexer, so i is treated as a
			' one-based, range-checked process number.
			MyBase.New(processList)
			_ProcessList = processList
		End Sub

		''' <summary>
		''' load and initialize a ADbasic program into the AlreVia system
		''' </summary>
		''' <param name="fileName"> ADbasic file name (extension 1...15).
		''' <ul><li>The file is looked for in the following locations in the respective order:
		''' <list type="number">
		''' <item>Given path</item>
		''' <item>Current directory</item>
		''' <item>System32-directory</item>
		''' <item>Application directory</item>
		''' </list></li></ul>
		''' </param>
		Public Sub Load(ByVal fileName As String)
			Dim i As Integer
			' The target process is chosen by the number taken from the file name, not by the
			' caller.
			i = Tools.ProcessFilenameToProcessNumber(fileName)
			Me(i).Load(fileName)
		End Sub
	End Class

	Public Class Process
		Private _AlreViaSystem As AlreViaSystem
		Private _ProcessNumber As Integer
		''' <summary>
		''' Process numbers run from 1 to 15.
		''' </summary>
		Public Shared ReadOnly MaxIndex As Integer = 15

		Friend Sub New(ByVal AlreViaSystem As AlreViaSystem, ByVal processNumber As Integer)
			_AlreViaSystem = AlreViaSystem
			_ProcessNumber = processNumber
		End Sub

		''' <value>time between process actions in processor ticks
		''' <ul><li>specify a positive value</li></ul>
		''' </value>
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations")> _
		<Browsable(False)> _
		Public Property Delay() As Integer
			Get
				' Processes 1 to 10 and 11 to 15 keep their delay in different parameter ranges.
				' Process 3 uses -87, and process 12 uses 4912.
				If _ProcessNumber < 11 Then
					Return _AlreViaSystem.PeekPar(-90 + _ProcessNumber)
				Else
					Return _AlreViaSystem.PeekPar(4900 + _ProcessNumber)
				End If
			End Get
			Set(value As Integer)
				' Zero and negative delays are rejected before anything is written to the device.
				If value <= 0 Then Throw New AlreViaSystemException("Delay must be positive.")
				If _ProcessNumber < 11 Then
					_AlreViaSystem.PokePar(-90 + _ProcessNumber, value)
				Else
					_AlreViaSystem.PokePar(4900 + _ProcessNumber, value)
				End If
			End Set
		End Property

		''' <summary>
		''' The given priority and trigger source are used only for processor types without a
		''' persistent data block. The other types read both values from the device.
		''' </summary>
		Public ReadOnly Property Info(priority As ProcessPriority, triggerSource As ProcessTriggerSource) As ProcessInfo
			Get
				Return New ProcessInfo(_AlreViaSystem, _ProcessNumber, priority, triggerSource)
			End Get
		End Property

		''' <summary>
		''' process information
		''' </summary>
		Public ReadOnly Property Info() As ProcessInfo
			Get
				' Each call builds a new snapshot read from the device. Nothing is cached, and the
				' result does not update later.
				Return Me.Info(ProcessPriority.Unknown, ProcessTriggerSource.Unknown)
			End Get
		End Property

		''' <summary>
		''' clear an ADbasic process on the AlreVia system
		''' </summary>
		''' <remarks>
		''' The process remains stopped but initialized with the ADbasic code.
		''' Calling <see cref="Start"/> restarts the process but not from the beginning.
		''' </remarks>
		Public Sub Clear()
			Dim err As Integer
			_AlreViaSystem.NativeMethods.ClearProcess(_ProcessNumber, err)
			If err <> 0 Then Throw New AlreViaSystemException(err, CreateExceptionData())
		End Sub

		''' <summary>
		''' start process execution
		''' </summary>
		Public Sub [Start]()
			Dim err As Integer
			_AlreViaSystem.NativeMethods.StartProcess(_ProcessNumber, err)
			If err <> 0 Then Throw New AlreViaSystemException(err, CreateExceptionData())
		End Sub

		''' <summary>
		''' stop process execution
		''' </summary>
		Public Sub [Stop]()
			Dim err As Integer
			_AlreViaSystem.NativeMethods.StopProcess(_ProcessNumber, err)
			If err <> 0 Then Throw New AlreViaSystemException(err, CreateExceptionData())
		End Sub

		''' <summary>
		''' load and initialize a ADbasic program into the AlreVia system
		''' </summary>
		''' <param name="fileName">ADbasic file name
		''' <ul><li>The file is looked for in the following locations in the respective order:
		''' <list type="number">
		''' <item>Given path</item>
		''' <item>Current directory</item>
		''' <item>System32-directory</item>
		''' <item>Application directory</item>
		''' </list></li></ul>
		''' </param>
		''' <remarks>
		''' The program is initialized, but not started.
		''' The extension number in <paramref name="fileName"/> has to match 
		''' the process number, the program is loaded into.
		''' </remarks>
		Public Sub Load(ByVal fileName As String)
			Dim processNumberFromFileName As Integer

			' If filename has no path, search it in multiple locations.
			If Not System.IO.Path.IsPathRooted(fileName) AndAlso Not Tools.TestFile(fileName, fileName) Then
				Tools.TestFile(System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, fileName), fileName)
			End If

			' Test the file's existence manually in order to make the error more obvious.
			System.IO.File.Open(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read).Close()

			' Check that extension and process number match
			processNumberFromFileName = Tools.ProcessFilenameToProcessNumber(fileName)
			' The number taken from the file name must equal this process's number, so a file
			' meant for process 3 loads only into process 3.
			If (processNumberFromFileName <> _ProcessNumber) Then Throw New AlreViaSystemException("The file name extension does not match the process number", CreateExceptionData)

			Dim err As Integer
			_AlreViaSystem.NativeMethods.LoadProcess(fileName, 0, err)
			If err <> 0 Then Throw New AlreViaSystemException(err, CreateExceptionData())
		End Sub


		Friend Function GetStatus() As ProcessStatus
			Dim result As Integer
			Dim cardType, processorType, btlVersion, errorNumber As Integer

			' Processes 1 to 10 read their status at parameter -100 plus the process number.
			If _ProcessNumber < 11 Then
				result = _AlreViaSystem.PeekPar(-100 + _ProcessNumber)
			Else
				_AlreViaSystem.NativeMethods.GetProcessorInfo(processorType, cardType, btlVersion, errorNumber)
				If errorNumber <> 0 Then Throw New AlreViaSystemException(errorNumber)

				' 1011 is the raw code that ProcessorInfo.Type maps to T11. In that case the slot
				' is one higher, so process 12 reads 4903 instead of 4902.
				If (processorType = 1011) And (btlVersion <= 3000000) Then
					result = _AlreViaSystem.PeekPar(4890 + _ProcessNumber + 1)
				Else
					result = _AlreViaSystem.PeekPar(4890 + _ProcessNumber)
				End If
			End If
			' Any value other than 0 or 1 counts as TryingToStop.
			Select Case result
				Case 0 : Return ProcessStatus.Stopped
				Case 1 : Return ProcessStatus.Running
				Case Else : Return ProcessStatus.TryingToStop
			End Select
		End Function

		Private Function CreateExceptionData() As Collections.Hashtable
			' A new table is built for each exception, with the process number under the key
			' "Process number".
			Dim exData As New Collections.Hashtable
			exData.Add("Process number", _ProcessNumber)
			Return exData
		End Function
	End Class

	''' <summary>
	''' This is a snapshot read once in the constructor. Only GetUsedStackSize and GetStackSize
	''' query the device again later.
	''' </summary>
	Public Class ProcessInfo
		Public Enum GetUsedStackSizeStatus
			OK
			InvalidProcessor
			ProcessNotLoaded
			ProcessHasNoStackSizeInfo
			OtherRequestPending
			TimeoutExpired
			ProcessNeverStarted
		End Enum

		Private _Delay As ProcessDelay
		Private _Frequency As ProcessFrequency
		Private _TimingInfo As ProcessTimingInfo
		Private _ProcessNumber As Integer
		Private _DebugCode As Integer
		Private _LowPriorityLevel As Integer
		Private _LostEvents As Integer
		Private _StackSizeAddress As Integer
		Private _UsedStackSizeAddress As Integer
		Private _HasDebugInfo As Boolean
		Private _HasTimingInfo As Boolean
		Private _HasStackSizeInfo As Boolean
		Private _Priority As ProcessPriority
		Private _Status As ProcessStatus
		Private _TriggerSource As ProcessTriggerSource
		Private _ProcessorType As ProcessorType
		Private _AlreViaSystem As AlreViaSystem

		Friend Sub New(ByVal AlreViaSystem As AlreViaSystem, ByVal processNumber As Integer, ByVal givenPriority As ProcessPriority, ByVal givenTriggerSource As ProcessTriggerSource)
			Dim processBase As Integer
			Dim timingBase As Integer
			Dim hasDebugInfo As Integer
			Dim timingDelay As Integer
			Dim statusDone As Boolean = False

			_ProcessNumber = processNumber
			_AlreViaSystem = AlreViaSystem
			' Type makes a native call on each access, so it is read once here and all branches
			' use the same value.
			_ProcessorType = AlreViaSystem.ProcessorInfo.Type
			_Status = ProcessStatus.Unknown

			Dim masterclock, timingResolution As Integer
			' High-priority timing divides by masterclock and low-priority timing by
			' timingResolution. For T11, T12 and T12_1 both equal that type's TicksPerSecond, for
			' example &H11E1A300 = 300,000,000.
			Select Case _ProcessorType
				Case ProcessorType.T9
					processBase = &H30000
					masterclock = &H2625A00
					timingResolution = 10000
				Case ProcessorType.T10
					processBase = &H50000
					masterclock = &H2625A00
					timingResolution = 20000
				Case ProcessorType.T11
					processBase = &H100000 'processbase of debug info block
					masterclock = &H11E1A300
					timingResolution = &H11E1A300
				Case ProcessorType.T12
					' The block address for T12 types is read from parameter 30000 at run time
					' rather than fixed.
					processBase = AlreViaSystem.PeekPar(30000) 'CMaddress: T12-addresspointer
					masterclock = &H3B9ACA00
					timingResolution = &H3B9ACA00
					' Only T12 types set this address. GetUsedStackSize returns InvalidProcessor
					' for every other type before it is used.
					_UsedStackSizeAddress = 29020 + processNumber
				Case ProcessorType.T12_1
					processBase = AlreViaSystem.PeekPar(30000) 'CMaddress: T12-addresspointer
					masterclock = &H27BC86AB
					timingResolution = &H27BC86AB
					_UsedStackSizeAddress = 29020 + processNumber
				' Types without a persistent block skip the block read. Here trigger source and
				' priority come from the caller, and the timing and stack flags stay False.
				Case Else
					masterclock = 1000000
					timingResolution = 15625
					timingDelay = AlreViaSystem.Processes(processNumber).Delay
					' Process state:
					_DebugCode = AlreViaSystem.PeekPar(-50 + _ProcessNumber) 'PeekPar(day2)
					_HasDebugInfo = (_DebugCode <> 0)

					_TriggerSource = givenTriggerSource
					_Priority = givenPriority
					_Status = AlreViaSystem.Processes(_ProcessNumber).GetStatus
					statusDone = True
			End Select

			If Not statusDone Then
				' The array has 249 elements (0 to 248), enough for the largest T12 offset, which
				' is 15 * 15 + 6 = 231.
				Dim persistentData(248) As Integer
				AlreViaSystem.Peek(processBase, persistentData.Length, persistentData)

				Select Case _ProcessorType
					Case ProcessorType.T9
						' The T9 and T10 layout has slot n holding the process address (non-zero
						' means loaded), 34+n the delay, 68+n the debug code and 85+n the flags.
						' Process 5 uses slots 5, 39, 73 and 90.
						timingDelay = persistentData(34 + _ProcessNumber)
						_DebugCode = persistentData(68 + _ProcessNumber)
						hasDebugInfo = persistentData(85 + _ProcessNumber)

						' Status
						If persistentData(0 + _ProcessNumber) <> 0 Then
							_Status = AlreViaSystem.Processes(_ProcessNumber).GetStatus
						Else
							_Status = ProcessStatus.NotLoaded
						End If
					Case ProcessorType.T10
						timingDelay = persistentData(34 + _ProcessNumber)
						_DebugCode = persistentData(68 + _ProcessNumber)
						hasDebugInfo = (persistentData(85 + _ProcessNumber))

						' Status
						If persistentData(0 + _ProcessNumber) <> 0 Then
							_Status = AlreViaSystem.Processes(_ProcessNumber).GetStatus
						Else
							_Status = ProcessStatus.NotLoaded
						End If
					Case ProcessorType.T11
						' T11 keeps the delay every second word, so process 7 reads slot 46.
						timingDelay = persistentData(32 + (_ProcessNumber * 2))
						_DebugCode = persistentData(80 + _ProcessNumber)
						hasDebugInfo = persistentData(96 + _ProcessNumber)

						' Status
						If persistentData(0 + _ProcessNumber) <> 0 Then
							_Status = AlreViaSystem.Processes(_ProcessNumber).GetStatus
						Else
							_Status = ProcessStatus.NotLoaded
						End If
					Case ProcessorType.T12, ProcessorType.T12_1
						' T12 types use 15 words per process: the address at n*15, then the delay
						' at +2, the flags at +4 and the debug code at +6. Process 2 uses slots
						' 30, 32, 34 and 36.
						timingDelay = persistentData(2 + (_ProcessNumber * 15))
						_DebugCode = persistentData(6 + (_ProcessNumber * 15))
						hasDebugInfo = persistentData(4 + (_ProcessNumber * 15))

						_StackSizeAddress = persistentData(_ProcessNumber * 15) + 796

						' Status
						If persistentData(_ProcessNumber * 15) <> 0 Then
							_Status = AlreViaSystem.Processes(_ProcessNumber).GetStatus
						Else
							_Status = ProcessStatus.NotLoaded
						End If
				End Select
				' In the flags, bit value 2 marks debug info, 1 marks timing info and 16 marks
				' stack size info.
				_HasDebugInfo = ((hasDebugInfo And 2) <> 0)

				If _Status <> ProcessStatus.NotLoaded Then
					' Process information:
					If (_ProcessorType = ProcessorType.T12) Or (_ProcessorType = ProcessorType.T12_1) Then
						' processBase is reused here as the address of this process's own block.
						processBase = persistentData(_ProcessNumber * 15)
					Else
						processBase = persistentData(0 + _ProcessNumber)
					End If

					Dim procInfo(200) As Integer
					' Only 32 words are read. The highest index used below is 25.
					AlreViaSystem.Peek(processBase, 32, procInfo)                   ' for variable translation 8 data for translation + 15 data for processinfo

					' Trigger source:
					If ((_ProcessorType <> ProcessorType.T11) And (procInfo(3) = 0)) _
							Or ((_ProcessorType = ProcessorType.T11) And (procInfo(3) > 0)) _
							Or ((_ProcessorType = ProcessorType.T12) And (procInfo(5) > 0)) _
							Or ((_ProcessorType = ProcessorType.T12_1) And (procInfo(5) > 0)) Then
						' Externally triggered processes always get High priority here, and they
						' never receive a delay or frequency.
						_TriggerSource = ProcessTriggerSource.External
						_Priority = ProcessPriority.High
					Else
						' The priority word differs by type: 24 for T11, 21 for T12 types and 15
						' otherwise. Zero means High. The level word is read only for Low, so it
						' stays 0 for High.
						_TriggerSource = ProcessTriggerSource.Timer
						Select Case _ProcessorType
							Case ProcessorType.T11
								_Priority = If(procInfo(24) = 0, ProcessPriority.High, ProcessPriority.Low)
								If _Priority = ProcessPriority.Low Then _LowPriorityLevel = procInfo(25) ' Level 0...7
							Case ProcessorType.T12, ProcessorType.T12_1
								_Priority = If(procInfo(21) = 0, ProcessPriority.High, ProcessPriority.Low)
								If _Priority = ProcessPriority.Low Then _LowPriorityLevel = procInfo(22) ' Level 0...7
							Case Else
								_Priority = If(procInfo(15) = 0, ProcessPriority.High, ProcessPriority.Low)
								If _Priority = ProcessPriority.Low Then _LowPriorityLevel = procInfo(21) ' Level 0...7
						End Select
					End If


					If (hasDebugInfo And 1) <> 0 Then ' timing info available
						_HasTimingInfo = True

						' tInfo(k) receives data element k, because 165 values are copied in
						' starting at index 1.
						Dim tInfo(166) As Integer
						Dim timingData As New Data(AlreViaSystem, 250)
						timingData.GetAsInteger(1, 165, tInfo, 1)                ' all T9-T11 Timingdata
						' The 165 values hold the timing of processes 1 to 10 only.
						If processNumber <= 10 AndAlso (tInfo(processNumber) >> 16) = 4609 Then      ' Timinginfo of process? (4609 == #defined in AD2000.dll )
							' The block for process n starts at n*15, and the word at +2 holds the
							' bits of a Single. Process 2 reads words 30, 31, 32, 34, 37, 36 and
							' 38, in the constructor's argument order.
							_TimingInfo = New ProcessTimingInfo( _
								tInfo(processNumber * 15 + 0), _
								tInfo(processNumber * 15 + 1), _
								BitConverter.ToSingle(BitConverter.GetBytes(tInfo(processNumber * 15 + 2)), 0), _
								tInfo(processNumber * 15 + 4), _
								tInfo(processNumber * 15 + 7), _
								tInfo(processNumber * 15 + 6), _
								tInfo(processNumber * 15 + 8))
						End If
					End If

					If (hasDebugInfo And 16) <> 0 Then                    ' stack size info available
						_HasStackSizeInfo = True
					End If
				End If
			End If

			If (_ProcessorType = ProcessorType.T12) Or (_ProcessorType = ProcessorType.T12_1) Then
				' Lost events are read only on T12 types and stay 0 on all others.
				_LostEvents = AlreViaSystem.PeekPar(29000 + processNumber)
			End If

			' Delay and frequency
			If (_TriggerSource = ProcessTriggerSource.Timer) And (_Status <> ProcessStatus.NotLoaded) Then
				' A zero delay gives Infinity, not an exception, because the division is in
				' Double. For a high-priority T9 process, a delay of 40000 gives 40,000,000 /
				' 40000 = 1000.
				_Delay = New ProcessDelay(timingDelay, If(_Priority = ProcessPriority.High, masterclock, timingResolution))
				_Frequency = New ProcessFrequency(CDbl(If(_Priority = ProcessPriority.High, masterclock, timingResolution)) / timingDelay)
			End If
		End Sub

		''' <summary>
		''' the runtime error code of the process
		''' </summary>
		Public ReadOnly Property DebugErrorCode() As Integer
			Get
				Return _DebugCode
			End Get
		End Property

		''' <summary>
		''' the runtime error message of the process
		''' </summary>
		<Browsable(False)> _
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations")> _
		Public ReadOnly Property DebugErrorMessage() As String
			Get
				Return DebugMessages.Lookup(_DebugCode)
			End Get
		End Property

		''' <summary>
		''' get the value of a timing delay for timer triggered processes
		''' </summary>
		''' <exception cref="AlreViaSystemException"> if process is triggered externally </exception>
		Public ReadOnly Property Delay() As ProcessDelay
			Get
				' For a timer-triggered process that was not loaded, this returns Nothing rather
				' than throwing.
				If TriggerSource = ProcessTriggerSource.External Then Throw New AlreViaSystemException("Cannot determine property Delay, because the process is triggered externally.")
				Return _Delay
			End Get
		End Property

		''' <summary>
		''' process frequency for timer triggered processes
		''' </summary>
		''' <exception cref="AlreViaSystemException"> if process is triggered externally </exception>
		Public ReadOnly Property Frequency() As ProcessFrequency
			Get
				If TriggerSource = ProcessTriggerSource.External Then Throw New AlreViaSystemException("Cannot determine property Frequency, because the process is triggered externally.")
				Return _Frequency
			End Get
		End Property

		''' <summary>
		''' debug information is available
		''' </summary>
		Public ReadOnly Property HasDebugInfo() As Boolean?
			Get
				' The backing field is a plain Boolean, so this always has a value and is never
				' Nothing.
				Return _HasDebugInfo
			End Get
		End Property

		''' <summary>
		''' timing info is available
		''' </summary>
		Public ReadOnly Property HasTimingInfo() As Boolean?
			Get
				Return _HasTimingInfo
			End Get
		End Property

		''' <summary>
		''' returns the priority level for low priority processes (Types T11, T12, T12.1)
		''' </summary>
		Public ReadOnly Property LowPriorityLevel() As Integer
			Get
				' This stays 0 for High priority and for types where the level is not read.
				Return _LowPriorityLevel
			End Get
		End Property

		''' <summary>
		''' stack size info is available
		''' </summary>
		Public ReadOnly Property HasStackSizeInfo() As Boolean?
			Get
				Return _HasStackSizeInfo
			End Get
		End Property

		''' <summary>
		''' get the used stack size of a process
		''' </summary>
		Public Function GetUsedStackSize(ByVal Timeout As Double, ByRef StackSize As Integer, Optional ByVal SendRequest As Boolean = True, Optional ByVal ForceOverwrite As Boolean = False) As GetUsedStackSizeStatus
			Dim Starttime As DateTime

			' Test for valid processor type
			If (_ProcessorType <> ProcessorType.T12) And (_ProcessorType <> ProcessorType.T12_1) Then Return GetUsedStackSizeStatus.InvalidProcessor

			' Test for process being loaded
			If _Status = ProcessStatus.NotLoaded Then Return GetUsedStackSizeStatus.ProcessNotLoaded

			' Test for process having been compiled with stack size info
			If Not _HasStackSizeInfo Then Return GetUsedStackSizeStatus.ProcessHasNoStackSizeInfo

			' One timeout, in seconds, covers both the wait for a free slot and the wait for the
			' reply. Running and Stopped refer to the status at construction, not the live state.
			Starttime = Now()
			' Send request unless commanded otherwise
			If SendRequest Then
				' Test for issuing process being stopped (at which time, the stack size will remain valid
				' even if another process was issued earlier and hasn't reported back yet)
				If _Status = ProcessStatus.Running Then
					' Wait for a pending command from another other process unless commanded otherwise
					If Not ForceOverwrite Then
						' With a timeout of zero or less this loop never runs, so a running
						' process returns OtherRequestPending.
						Dim WaitForBusy As Boolean = True

						While Now() < Starttime.AddSeconds(Timeout)
							' A non-zero parameter 99 means a request is still outstanding. It is
							' polled every 10 ms.
							If _AlreViaSystem.PeekPar(99) <> 0 Then
								System.Threading.Thread.Sleep(10)
							Else
								WaitForBusy = False
								Exit While
							End If
						End While

						' Return w/ error if still busy after timeout
						If WaitForBusy Then Return GetUsedStackSizeStatus.OtherRequestPending
					End If

					' Send query
					_AlreViaSystem.PokePar(99, _ProcessNumber)
				End If
			End If

			' Wait for a response.
			' At this point, Par_99 contains the most current information: Either a stack size, or a
			' pending request prior to which an earlier request was answered, or a pending request
			' following our own reply.
			While True
				' Return if timeout expired
				If Now() >= Starttime.AddSeconds(Timeout) Then Return GetUsedStackSizeStatus.TimeoutExpired

				' Check reply unless we've caught the "busy" value of Par_99
				If (_Status = ProcessStatus.Stopped) Or (_AlreViaSystem.PeekPar(99) = 0) Then

					' The stack size is stored in an array, determine its address
					StackSize = _AlreViaSystem.PeekPar(_UsedStackSizeAddress)
					' If nothing's in array yet, report this in order not to report a spurious stack size
					If StackSize = 0 Then Return GetUsedStackSizeStatus.ProcessNeverStarted

					' Return with valid result
					Return GetUsedStackSizeStatus.OK
				End If

				' A stopped process reads the stored size without waiting. A stored 0 is returned
				' as ProcessNeverStarted, so OK never comes with a size of 0. On any early return
				' StackSize is left unchanged.
				System.Threading.Thread.Sleep(10)
			End While
		End Function

		''' <summary>
		''' get the value of physical stack size
		''' </summary>
		Public Function GetStackSize() As Integer
			' Two words are read into a three-element buffer, and only the first is returned.
			Dim buf(2) As Integer

			' Types other than T12 never set the address, so they always get 0.
			If _StackSizeAddress = 0 Then Return 0
			_AlreViaSystem.Peek(_StackSizeAddress, 2, buf)
			Return CInt(buf(0))
		End Function

		''' <summary>
		''' get the number of lost processing events
		''' </summary>
		Public ReadOnly Property LostEvents() As Integer
			Get
				Return _LostEvents
			End Get
		End Property

		''' <summary>
		''' the number of the process
		''' </summary>
		Public ReadOnly Property ProcessNumber() As Integer
			Get
				Return _ProcessNumber
			End Get
		End Property

		''' <summary>
		''' the priority level of the process
		''' </summary>
		Public ReadOnly Property Priority() As ProcessPriority
			Get
				Return _Priority
			End Get
		End Property

		''' <summary>
		''' the status of the process
		''' </summary>
		Public ReadOnly Property Status() As ProcessStatus
			Get
				Return _Status
			End Get
		End Property

		''' <summary>
		''' get timing information
		''' </summary>
		Public ReadOnly Property TimingInfo() As ProcessTimingInfo
			Get
				Return _TimingInfo
			End Get
		End Property

		''' <summary>
		''' the trigger source of the process
		''' </summary>
		Public ReadOnly Property TriggerSource() As ProcessTriggerSource
			Get
				Return _TriggerSource
			End Get
		End Property
	End Class

	''' <exclude/>	
	<EditorBrowsable(EditorBrowsableState.Advanced)> _
	<Browsable(False)> _
	Public Class ProcessTimingInfo
		''' <summary>
		''' This is a plain holder whose values are fixed at construction.
		''' </summary>
		Private _MinLength As Integer
		Private _MaxLength As Integer
		Private _MaxLatency As Integer
		Private _MaxLatencyPlusLength As Integer
		Private _CountLengthGreaterThanDelay As Integer
		Private _CriticalTimings As Integer
		Private _AvgLength As Double

		Friend Sub New(ByVal minLength As Integer, ByVal maxLength As Integer, ByVal avgLength As Double, ByVal maxLatency As Integer, ByVal maxLatencyPlusLength As Integer, ByVal countLengthGreaterThanDelay As Integer, ByVal criticalTimings As Integer)
			_MinLength = minLength
			_MaxLength = maxLength
			_AvgLength = avgLength
			_MaxLatency = maxLatency
			_MaxLatencyPlusLength = maxLatencyPlusLength
			_CountLengthGreaterThanDelay = countLengthGreaterThanDelay
			_CriticalTimings = criticalTimings
		End Sub

		''' <exclude/>
		Public ReadOnly Property AvgLength() As Double
			Get
				Return _AvgLength
			End Get
		End Property

		''' <exclude/>
		Public ReadOnly Property CountLengthGreaterThanDelay() As Integer
			Get
				Return _CountLengthGreaterThanDelay
			End Get
		End Property

		''' <exclude/>
		Public ReadOnly Property CriticalTimings() As Integer
			Get
				Return _CriticalTimings
			End Get
		End Property

		''' <exclude/>
		Public ReadOnly Property MaxLength() As Integer
			Get
				Return _MaxLength
			End Get
		End Property

		''' <exclude/>
		Public ReadOnly Property MaxLatency() As Integer
			Get
				Return _MaxLatency
			End Get
		End Property

		''' <exclude/>
		Public ReadOnly Property MaxLatencyPlusLength() As Integer
			Get
				Return _MaxLatencyPlusLength
			End Get
		End Property

		''' <exclude/>
		Public ReadOnly Property MinLength() As Integer
			Get
				Return _MinLength
			End Get
		End Property
	End Class

	''' <summary>
	''' Nothing is cached. Every property below queries the processor type through a native call.
	''' </summary>
	Public Class ProcessorInfo
		Private _AlreViaSystem As AlreViaSystem

		''' <exclude/>
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		Friend Sub New(alreviaSystem As AlreViaSystem)
			_AlreViaSystem = alreviaSystem
		End Sub

		''' <summary>
		''' get the processor frequency
		''' </summary>
		<Description("get the processor frequency."), Browsable(False)> _
		Public ReadOnly Property Frequency() As ProcessorFrequency
			Get
				' One tick per period: T9 runs at 40 MHz.
				Return New ProcessorFrequency(TicksPerSecond)
			End Get
		End Property

		''' <exclude/>
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		<Description("get the processor tick length in nanoseconds"), Browsable(False)> _
		Public ReadOnly Property TickLength() As ProcessorTickLength
			Get
				Return New ProcessorTickLength(TicksPerSecond)
			End Get
		End Property

		Private ReadOnly Property TicksPerSecond() As Integer
			Get
				Select Case Type
					Case AlreVia.Driver.ProcessorType.T2, AlreVia.Driver.ProcessorType.T4, AlreVia.Driver.ProcessorType.T5, AlreVia.Driver.ProcessorType.T8
						' T2, T4, T5 and T8 all share 1,000,000 ticks per second.
						Return 1000000
					Case AlreVia.Driver.ProcessorType.T9
						Return 40000000
					Case AlreVia.Driver.ProcessorType.T10
						Return 80000000
					Case AlreVia.Driver.ProcessorType.T11
						Return 300000000
					Case AlreVia.Driver.ProcessorType.T12
						Return 1000000000
					Case AlreVia.Driver.ProcessorType.T12_1
						Return 666666667
					Case Else
						Throw New AlreViaSystemException("Unknown processor type: " & CStr(Type))
				End Select
			End Get
		End Property

		''' <exclude/>
		<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations")> _
		<Browsable(False)> _
		Public ReadOnly Property Type() As ProcessorType
			Get
				Dim errnr As Integer
				Dim returnValue As Integer

				returnValue = _AlreViaSystem.NativeMethods.GetProcessorType(errnr)
				If errnr <> 0 Then Throw New AlreViaSystemException(errnr)

				' Raw device codes map to enum values. T5 is code 146, and T12_1 is 10121. An
				' unknown code throws instead of falling back to a default.
				Select Case returnValue
					Case 2 : Return ProcessorType.T2
					Case 4 : Return ProcessorType.T4
					Case 146 : Return ProcessorType.T5
					Case 8 : Return ProcessorType.T8
					Case 1000 : Return ProcessorType.T9
					Case 1010 : Return ProcessorType.T10
					Case 1011 : Return ProcessorType.T11
					Case 1012 : Return ProcessorType.T12
					Case 10121 : Return ProcessorType.T12_1
					Case Else : Throw New AlreViaSystemException("Unknown processor type: " & returnValue)
				End Select
			End Get
		End Property

		''' <summary>
		''' Each call returns a new array, so callers may change it without affecting later calls.
		''' </summary>
		Public ReadOnly Property ValidMemoryTypes() As MemoryTypes.Type()
			Get
				Select Case Type
					Case ProcessorType.T2, ProcessorType.T4, ProcessorType.T5, ProcessorType.T8
						Return New MemoryTypes.Type() {MemoryTypes.Type.TransputerMemory}
					Case ProcessorType.T9, ProcessorType.T10
						Return New MemoryTypes.Type() {MemoryTypes.Type.PM, MemoryTypes.Type.DM, MemoryTypes.Type.DX}
					Case ProcessorType.T11
						Return New MemoryTypes.Type() {MemoryTypes.Type.PM, MemoryTypes.Type.EM, MemoryTypes.Type.DM, MemoryTypes.Type.DX}
					Case ProcessorType.T12, ProcessorType.T12_1
						Return New MemoryTypes.Type() {MemoryTypes.Type.CM, MemoryTypes.Type.UM}
					Case Else
						Throw New AlreViaSystemException("Unknown processor type: " & CStr(Type))
				End Select
			End Get
		End Property

		Public ReadOnly Property HasDoubleParameters() As Boolean
			Get
				' Only the T12 types report double parameters.
				If Type = ProcessorType.T12 Or Type = ProcessorType.T12_1 Then
					Return True
				Else
					Return False
				End If
			End Get
		End Property
	End Class
End Namespace
