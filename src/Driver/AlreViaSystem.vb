' Manages one numbered measurement device through a shared NativeMethods wrapper: each public call
' forwards to a native routine, reads back an error code and turns any nonzero code into an
' AlreViaSystemException. The constructor fixes the device number first and then builds the
' indexed Data, Fifo, Process, Parameter and FParameter collections, each holding a back reference
' to this instance. Processor-specific behaviour (boot file, bootloader, tick length, memory
' scaling) branches on ProcessorInfo.Type, which is read from the device each time it is needed.
' Boot files are found through a registry-stored directory, and language and configured-device
' lookups are shared across all instances.
Option Explicit On
Option Strict On

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports System.IO


Namespace Driver

    ''' <summary>
    '''  the actual class that manages a connection to an AlreVia system
    ''' </summary>
    <System.Drawing.ToolboxBitmap(GetType(ResFinder), "AlreViaSystem.ico")> _
    Public Class AlreViaSystem : Inherits Component

#Region "fields"

        ''' <summary>
        ''' Defaults to 1 so the parameterless constructor and the designer default agree; writes go
        ''' through the DeviceNumber property, which range-checks them.
        ''' </summary>
        Private _DeviceNumber As Integer = 1
        ''' <summary>
        ''' Created in the field initializer with a reference to this instance, so it exists before
        ''' any constructor body code runs and before the child collections are filled.
        ''' </summary>
        Private _NativeMethods As NativeMethods = New NativeMethods(Me)
        ''' <summary>
        ''' Filled once by the constructor and never replaced; the public properties hand out
        ''' read-only wrappers over these lists.
        ''' </summary>
        Private ReadOnly _Datas As OneBasedList(Of AlreVia.Driver.Data)
        Private ReadOnly _Fifos As OneBasedList(Of AlreVia.Driver.Fifo)
        Private ReadOnly _Processes As OneBasedList(Of Process)
        Private ReadOnly _FPars As FParameterList
        Private ReadOnly _Pars As ParameterList
        Private ReadOnly _ProcessorInfo As ProcessorInfo
        ''' <summary>
        ''' Created lazily by the Bootloader property and replaced when a different processor type
        ''' is requested, so callers should not cache the returned object across type changes.
        ''' </summary>
        Private _Bootloader As BootloaderInterface

        'the registry path of where to find the BTL-files and DTLs
        Private Const RegistryPath As String = "Software\Pelrolin Meßtechnik GmbH\AlreVia\Directory"

        ''' <summary>
        ''' Set on the first Dispose call so that work inside the guard runs only once, while the
        ''' base Dispose still runs on every call.
        ''' </summary>
        Private _Disposed As Boolean

        ''' <summary>
        ''' Shared across all instances, so changing Language affects error messages from every
        ''' device object at once.
        ''' </summary>
        Private Shared _Language As LanguageId = LanguageId.SystemDefault

#End Region

#Region "constructor"

        ''' <summary>
        ''' Targets device number 1, matching the field default and the DefaultValue attribute on
        ''' DeviceNumber.
        ''' </summary>
        Public Sub New()
            Me.New(1)
        End Sub

        ''' <summary>
        ''' Setting DeviceNumber first means an out-of-range number throws before any child objects
        ''' are allocated. Each child is given this instance and its index, counting up from 1 to
        ''' the class's maximum index.
        ''' </summary>
        Public Sub New(ByVal deviceNumber As Integer)
            Me.DeviceNumber = deviceNumber
            _Datas = New OneBasedList(Of AlreVia.Driver.Data)()
            ' The extended maximum is used for Data and Fifo, while processes and parameters stop
            ' at MaxIndex.
            For iData As Integer = 1 To Data.MaxIndexExtended
                _Datas.Add(New Data(Me, iData))
            Next
            _Fifos = New OneBasedList(Of AlreVia.Driver.Fifo)()
            For i As Integer = 1 To Fifo.MaxIndexExtended
                _Fifos.Add(New Fifo(Me, i))
            Next
            _Processes = New OneBasedList(Of Process)()
            For iProcess As Integer = 1 To Process.MaxIndex
                _Processes.Add(New Process(Me, iProcess))
            Next
            _Pars = New ParameterList(Me)
            For i As Integer = 1 To Parameter.MaxIndex
                _Pars.Add(New Parameter(Me, i))
            Next
            ' Locks the parameter list after filling so callers can read entries but cannot add or
            ' remove them.
            _Pars.MakeReadOnly()
            _FPars = New FParameterList(Me)
            For i As Integer = 1 To FParameter.MaxIndex
                _FPars.Add(New FParameter(Me, i))
            Next
            FPars.MakeReadOnly()
            _ProcessorInfo = New ProcessorInfo(Me)
        End Sub

#End Region

#Region "properties"

        <System.ComponentModel.Category("AlreVia"), System.ComponentModel.DefaultValue(1), _
         System.ComponentModel.Description("The PC distinguishes and accesses the AlreVia systems using the device number."), _
        System.ComponentModel.Editor(GetType(ADtools.DeviceNoEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property DeviceNumber() As Integer
            Get
                Return _DeviceNumber
            End Get

            Set(ByVal value As Integer)
                ' Accepts 1 through &H7FFF (32767); for example 0 or 32768 raise
                ' ArgumentOutOfRangeException and leave the previous number in place.
                If value < 1 Or value > &H7FFF Then
                    Throw New ArgumentOutOfRangeException("value")
                Else
                    _DeviceNumber = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Only the T12_1 type has a bootloader implementation; any other type throws
        ''' NotImplementedException, leaving the previous bootloader unchanged.
        ''' </summary>
        Private Sub CreateBootloader(ByVal pt As ProcessorType)
            If pt = ProcessorType.T12_1 Then
                _Bootloader = New BootloaderT121(Me)
            Else
                Throw New NotImplementedException()
            End If
        End Sub

        ''' <summary>
        ''' With an explicit type, an existing T12_1 bootloader is reused only when T12_1 is
        ''' requested again; otherwise a new one is created for the requested type. Without an
        ''' argument, the type is read from the device, and only when no bootloader exists yet,
        ''' which can throw if the device is unreachable.
        ''' </summary>
        Public ReadOnly Property Bootloader(Optional ByVal givenProcessorType As ProcessorType? = Nothing) As BootloaderInterface
            Get
                If givenProcessorType IsNot Nothing Then
                    If _Bootloader Is Nothing Then
                        ' After creating the bootloader, execution falls through to the final
                        ' Return below.
                        CreateBootloader(givenProcessorType.Value)
                    Else
                        If TypeOf _Bootloader Is BootloaderT121 And givenProcessorType.Value = ProcessorType.T12_1 Then
                            Return _Bootloader
                        Else
                            CreateBootloader(givenProcessorType.Value)
                            Return _Bootloader
                        End If
                    End If
                Else
                    If _Bootloader Is Nothing Then
                        CreateBootloader(ProcessorType)
                    End If
                End If

                Return _Bootloader
            End Get
        End Property

#Region "as long as GetMacAddress is not well supported I want to prevent showing it in VisualStudio.NET Intellisense"
        ''' <summary>retrieves the Mac-address and the IP address 
        '''  of an AlreVia system with an ethernet interface 
        ''' </summary>
        ''' <param name="ipAddress">string representation of the IP-address</param>
        ''' <returns>Mac address in a 6 byte array</returns>
        ''' <remarks>May raise exceptions:
        ''' <list>
        '''     <item>Exception: wrong interface</item>
        ''' </list>
        ''' </remarks>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), _
        System.ComponentModel.Browsable(False)> _
        Public Function GetMacAddress(Optional ByRef ipAddress As String = Nothing) As Byte()
            ' Five integers are reserved for the native call, but only the first three are read
            ' here: two for the MAC and one for the IP address.
            Dim intValues(4) As Integer
            Dim macValues(5) As Byte
            ' Rejects non-Ethernet devices before any native call is made.
            If ADtools.DeviceComboBox.GetConnectionType(_DeviceNumber) <> DeviceConnectionType.TcpIP Then
                Throw New Exception("GetMacAddress can only be used for ethernet devices.")
            End If
            Dim status As Integer
            Dim err As Integer
            ' status and err are separate outputs; err is checked first, so a driver error is
            ' reported even when status is also nonzero.
            status = _NativeMethods.GetDevId(intValues, err)
            ' A driver error code takes precedence over the status value.
            If err <> 0 Then
                Throw New AlreViaSystemException(err)
            End If
            If status <> 0 Then
                Throw New Exception("Could not collect device information from DLL.")
            Else
                'reorder values
                macValues(0) = CByte(intValues(0) >> 8 And 255)
                ' The MAC is assembled big-endian: the low 16 bits of the first integer give bytes
                ' 0 and 1, and all four bytes of the second integer give bytes 2 to 5. For
                ' example, a first integer of &H1234 yields bytes &H12 and &H34.
                macValues(1) = CByte(intValues(0) And 255)
                macValues(2) = CByte(intValues(1) >> 24 And 255)
                macValues(3) = CByte(intValues(1) >> 16 And 255)
                macValues(4) = CByte(intValues(1) >> 8 And 255)
                macValues(5) = CByte(intValues(1) And 255)
                ' The IP string is produced only when the caller passes a non-Nothing variable, so
                ' passing Nothing skips the conversion.
                If ipAddress IsNot Nothing Then
                    ' BitConverter uses the machine's byte order, so on a little-endian PC the
                    ' lowest byte of the integer becomes the first octet of the address.
                    ipAddress = New System.Net.IPAddress(BitConverter.GetBytes(intValues(2))).ToString()
                End If
                Return macValues
            End If
        End Function
#End Region

        ''' <summary>gets the device numbers of all known devices</summary>
        <System.ComponentModel.Browsable(False)> _
        Public Shared ReadOnly Property ConfiguredDevices() As Collection(Of Integer)
            Get
                ' Uses a two-call pattern: the first call with no array returns only the count,
                ' and the second fills an array of exactly that size.
                Dim l As New List(Of Integer)()
                Dim num As Integer
                NativeMethods.GetKnownDeviceno(Nothing, num)
                ' With a count of 0, the bound is -1, which yields an empty array, so the loop
                ' adds nothing and an empty collection is returned.
                Dim devnos((num - 1)) As Short
                NativeMethods.GetKnownDeviceno(devnos, num)
                For Each d As Short In devnos
                    l.Add(CInt(d))
                Next
                ' Sorted ascending so the device numbers come back in a stable order, independent
                ' of the native order.
                l.Sort()
                Return New Collection(Of Integer)(l)
            End Get
        End Property

        ''' <summary>access to AlreVia's Datas</summary>
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Datas() As ReadOnlyCollection(Of AlreVia.Driver.Data)
            Get
                ' Each call wraps the same internal list in a new read-only view, so callers can
                ' read entries but cannot add or remove them.
                Return New ReadOnlyCollection(Of AlreVia.Driver.Data)(_Datas)
            End Get
        End Property

        ''' <summary>access to AlreVia's Fifos</summary>
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Fifos() As ReadOnlyCollection(Of Fifo)
            Get
                Return New ReadOnlyCollection(Of Fifo)(_Fifos)
            End Get
        End Property

        ''' <summary>access to AlreVia's Floating Point Parameters</summary>
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property FPars() As FParameterList
            Get
                Return _FPars
            End Get
        End Property

        ''' <summary>access to AlreVia's Parameters</summary>
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Pars() As ParameterList
            Get
                Return _Pars
            End Get
        End Property

        ''' <summary>access to AlreVia's processes</summary>
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Processes() As ReadOnlyProcessList
            Get
                ' A fresh read-only wrapper is built on every access over the same internal
                ' process list.
                Return New ReadOnlyProcessList(_Processes)
            End Get
        End Property

        ''' <summary>access to information about AlreVia's processor model, frequncy etc.
        ''' </summary>
        Public ReadOnly Property ProcessorInfo() As ProcessorInfo
            Get
                Return _ProcessorInfo
            End Get
        End Property

        ''' <summary>get the processor frequency in MHz</summary>
        <System.ComponentModel.Description("get the processor frequency in MHz"), _
        Obsolete("Please use AlreViaSystem.ProcessorInfo.Frequency instead"), _
        System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property ProcessorFrequency() As Double
            Get
                ' Reads the frequency through ProcessorInfo, so it has the same device access and
                ' exceptions as that object.
                Return _ProcessorInfo.Frequency.Value
            End Get
        End Property

        ''' <summary>get the processor tick length in nanoseconds</summary>
        <Obsolete("Please use AlreViaSystem.ProcessorInfo.TickLength instead"), _
        System.ComponentModel.Browsable(False), _
        System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced), _
        System.ComponentModel.Description("get the processor tick length in nanoseconds")> _
        Public ReadOnly Property ProcessorTickLength() As Double
            Get
                ' Returns the tick length in nanoseconds per processor family, for example 10/3 ≈
                ' 3.33 ns for T11. A type not listed leaves the function without a Return, which
                ' yields the Double default of 0.
                Select Case ProcessorInfo.Type
                    Case ProcessorType.T2, ProcessorType.T4, ProcessorType.T5, ProcessorType.T8
                        Return 1000
                    Case ProcessorType.T9, ProcessorType.T10
                        Return 25
                    Case ProcessorType.T11
                        Return 10 / 3
                    Case ProcessorType.T12
                        Return 1
                    Case ProcessorType.T12_1
                        Return 1.5
                End Select
            End Get
        End Property

        ''' <summary>get the processor's type.
        ''' Raises an exception when either the device is not connected or
        '''      when the device number is not configured properly. </summary>
        <SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations")> _
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property ProcessorType() As ProcessorType
            Get
                ' Delegates to ProcessorInfo, so every read may query the device and can throw if
                ' it is not connected.
                Return ProcessorInfo.Type
            End Get
        End Property

        ''' <summary>returns the workload of the AlreVia's processor. The value is an unsigned integer coded in hundredths.</summary>
        ''' <remarks>a workload of 85% is represented by the value 8500.
        ''' May raise exceptions:
        ''' <list>
        '''     <item>top level exception: AlreViaException</item>
        ''' </list>
        ''' </remarks>
        <System.ComponentModel.Browsable(False)> _
        <SuppressMessage("Microsoft.Design", "CA1065:DoNotRaiseExceptionsInUnexpectedLocations")> _
        Public ReadOnly Property Workload() As Integer
            Get
                Dim errorDuringGetWload As Integer
                ' The driver reports errors through the output argument rather than the return
                ' value, so the result is returned only when that code is 0.
                Dim result As Integer = _NativeMethods.GetWorkload(0, errorDuringGetWload)
                If errorDuringGetWload <> 0 Then
                    Throw New AlreViaSystemException(errorDuringGetWload)
                End If
                Return result
            End Get
        End Property

        ''' <summary>language used for error-messages
        '''  Possible choices are German and English. The default value is
        '''  the system default.
        ''' </summary>
        Public Shared Property Language() As LanguageId
            Get
                Return _Language
            End Get
            Set(ByVal value As LanguageId)
                ' Shared, so the setting applies to every AlreViaSystem instance at once.
                _Language = value
            End Set
        End Property

#Region "hide properties that the designer usually adds to the form file"

        ''' <summary>Implements IComponent.Container</summary>
        <System.ComponentModel.Browsable(False), _
        System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shadows ReadOnly Property Container() As System.ComponentModel.IContainer
            Get
                ' Shadowed only to attach the Browsable and EditorBrowsable attributes; the value
                ' still comes from the base Component.
                Return MyBase.Container
            End Get
        End Property

        ''' <summary>Implements IComponent.Site</summary>
        <System.ComponentModel.Browsable(False), _
        ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shadows ReadOnly Property Site() As System.ComponentModel.ISite
            Get
                Return MyBase.Site
            End Get
        End Property

#End Region

#End Region

#Region "events"

        ''' <summary>Implements IDisposable.Dispose.
        ''' </summary>
        ''' <param name="disposing">false: finalize called the disposing</param>
        <System.ComponentModel.Browsable(False), _
            System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' Only the flag is set because this class releases nothing itself; the child objects
            ' and native wrapper are left alone.
            If Not _Disposed Then
                _Disposed = True
                'I do not dispose objects given to me, only create locally
            End If
            MyBase.Dispose(disposing)
        End Sub

#End Region

#Region "public methods"

        ''' <summary>load the btl-file into AlreVia's RAM and start the initialization-procedure.
        ''' </summary>
        ''' <param name="fileName">path and name of the btl-file</param>
        <SuppressMessage("Microsoft.Usage", "CA1806:DoNotIgnoreMethodResults")> _
        Public Sub Boot(ByVal fileName As String)
            ' Resolution order: a rooted path is used as given; otherwise the name is tried as
            ' given, then under the application's startup folder, and finally under the registry
            ' BTL directory. OrElse stops at the first candidate that TestFile accepts.
            If Not (Path.IsPathRooted(fileName) OrElse Tools.TestFile(fileName, fileName) OrElse Tools.TestFile(Path.Combine(Application.StartupPath, fileName), fileName)) Then
                Tools.TestFile(Path.Combine(GetBtlDirectory(), fileName), fileName)
            End If
            ' Opening and closing the file for reading makes a missing or unreadable file fail
            ' with the normal file exceptions before the device is touched.
            File.Open(fileName, FileMode.Open, FileAccess.Read).Close()
            Dim err As Integer
            ' The first native boot call gets 100000 as its second argument; only a positive error
            ' code counts as a failure here.
            Dim result As Integer = _NativeMethods.Boot(fileName, 100000, err)
            If err > 0 Then Throw New AlreViaSystemException(err)
            ' When the first call returns more than 1000 (except exactly 8000), boot is repeated
            ' with that returned value as the second argument, and its error code is checked the
            ' same way.
            If result > 1000 And result <> 8000 Then
                _NativeMethods.Boot(fileName, result, err)
                If err > 0 Then Throw New AlreViaSystemException(err)
            End If
        End Sub

        ''' <summary>
        ''' Maps each supported processor type to its boot file in the BTL directory and hands the
        ''' combined path to the file-name overload, which checks and boots it. An unlisted type
        ''' throws InvalidProcessorException before any file access.
        ''' </summary>
        Public Sub Boot(ByVal processor As ProcessorType)
            Dim file As String
            Select Case processor
                Case ProcessorType.T2
                    file = "alrevia2.btl"
                Case ProcessorType.T4
                    file = "alrevia4.btl"
                Case ProcessorType.T5
                    file = "alrevia5.btl"
                Case ProcessorType.T8
                    file = "alrevia8.btl"
                Case ProcessorType.T9
                    file = "adwins9.btl"
                Case ProcessorType.T10
                    file = "alrevia10.btl"
                Case ProcessorType.T11
                    file = "alrevia11.btl"
                Case ProcessorType.T12
                    file = "alrevia12.btl"
                Case ProcessorType.T12_1
                    file = "alrevia121.btl"
                Case Else
                    Throw New InvalidProcessorException()
            End Select
            Boot(Path.Combine(GetBtlDirectory(), file))
        End Sub

        ''' <summary>Checks whether the connected system is an ADsimDesk
        '''  You should always call NativeMethods.TestVersion once before
        '''  using this method.
        ''' </summary>
        ''' <remarks>May raise exceptions:
        ''' <list>
        '''     <item>AlreViaException</item>
        ''' </list>
        ''' </remarks>
        <System.ComponentModel.Browsable(False), _
        System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Function isADsimDeskBTL() As Boolean
            ' The processor and BTL version outputs are filled by the native call but not used.
            Dim processor As Integer
            Dim cardType As Integer
            Dim btlVersion As Integer
            Dim err As Integer
            _NativeMethods.GetProcessorInfo(processor, cardType, btlVersion, err)
            If err > 0 Then
                Throw New AlreViaSystemException(err)
            End If
            ' Only the sign of the card type is used; the other two outputs are discarded.
            Return cardType < 0
        End Function

        ''' <summary>returns the free memory for the given
        '''  memory type
        ''' </summary>
        ''' <param name="memoryType">the type for which the
        '''  GetFreeMemory function is supposed to be executed
        '''  Can be one of MemoryType.MemoryTransputer,
        '''  MemoryType.PM, MemoryType.DM, MemoryType.EM or MemoryType.DX
        ''' </param>
        ''' <returns>returns the free memory for the requested type,
        '''  given in bytes.</returns>
        ''' <exception cref="AlreViaSystemException">Something went
        '''  wrong when executing the the GetFreeMemory function.</exception>
        <Obsolete("Please use GetFreeMemory(MemoryTypes.Type) instead.")> _
        Public Function GetFreeMemory(ByVal memoryType As MemoryType) As Integer
            'forward the call to the newer overload
            Select Case memoryType
                ' Maps each old enum value to the matching MemoryTypes.Type member; a value not
                ' listed here returns the Integer default of 0 without calling the device.
                Case memoryType.MemoryTransputer
                    Return GetFreeMemory(MemoryTypes.Type.TransputerMemory)
                Case memoryType.PM
                    Return GetFreeMemory(MemoryTypes.Type.PM)
                Case memoryType.DM
                    Return GetFreeMemory(MemoryTypes.Type.DM)
                Case memoryType.EM
                    Return GetFreeMemory(MemoryTypes.Type.EM)
                Case memoryType.DX
                    Return GetFreeMemory(MemoryTypes.Type.DX)
            End Select
        End Function

        ''' <param name="memoryType">the type for which the
        '''  GetFreeMemory function is supposed to be executed</param>
        ''' <remarks>All returned values are in bytes and all initial memory data is given in bytes.
        ''' May raise exceptions:
        ''' <list>
        '''     <item>exceptions of Driver.Tools.CheckEnum</item>
        '''     <item>AlreViaSystemException: type not available for this processor</item>
        ''' </list>
        ''' </remarks>
        ''' <exception cref="AlreViaSystemException">Something went
        '''  wrong when executing the the GetFreeMemory function.</exception>
        Public Function GetFreeMemory(ByVal memoryType As MemoryTypes.Type) As Integer
            ' Validates the enum first, so undefined values throw before the processor type is
            ' queried.
            Dim size As Integer = 0
            Dim err As Exception = Tools.CheckEnum(GetType(MemoryTypes.Type), memoryType, "memoryType")
            If err IsNot Nothing Then Throw err
            Dim errCode As Integer
            ' Each memory type is allowed only for certain processor families; any other pairing
            ' throws before the native call. The native value is scaled to bytes by a factor that
            ' depends on the processor.
            Select Case memoryType
                Case MemoryTypes.Type.TransputerMemory
                    Select Case ProcessorInfo.Type
                        Case ProcessorType.T2, ProcessorType.T4, ProcessorType.T5, ProcessorType.T8
                            ' Older processors use a separate native call whose result is returned
                            ' unscaled.
                            size = _NativeMethods.GetFreeMemory(errCode)
                        Case Else
                            Throw New AlreViaSystemException("Invalid memory type for this Processor.")
                    End Select

                Case MemoryTypes.Type.PM
                    Select Case ProcessorInfo.Type
                        Case ProcessorType.T9, ProcessorType.T10
                            ' Scaled by 6 for T9 and T10, but by 4 for T11; for example, a native
                            ' value of 1000 gives 6000 bytes on T10 and 4000 on T11.
                            size = _NativeMethods.GetFreeMemoryAll(memoryType, errCode) * 6
                        Case ProcessorType.T11
                            size = _NativeMethods.GetFreeMemoryAll(memoryType, errCode) * 4
                        Case Else
                            Throw New AlreViaSystemException("Invalid memory type for this Processor.")
                    End Select

                Case MemoryTypes.Type.EM
                    Select Case ProcessorInfo.Type
                        Case ProcessorType.T11
                            size = _NativeMethods.GetFreeMemoryAll(memoryType, errCode) * 4
                        Case Else
                            Throw New AlreViaSystemException("Invalid memory type for this Processor.")
                    End Select

                Case MemoryTypes.Type.DM, MemoryTypes.Type.DX
                    Select Case ProcessorInfo.Type
                        Case ProcessorType.T9, ProcessorType.T10, ProcessorType.T11
                            size = _NativeMethods.GetFreeMemoryAll(memoryType, errCode) * 4
                        Case Else
                            Throw New AlreViaSystemException("Invalid memory type for this Processor.")
                    End Select

                Case MemoryTypes.Type.CM, MemoryTypes.Type.UM
                    Select Case ProcessorInfo.Type
                        Case ProcessorType.T12, ProcessorType.T12_1
                            ' For T12 and T12_1 the native value is multiplied by 1024; for
                            ' example, 50 becomes 51200 bytes.
                            size = _NativeMethods.GetFreeMemoryAll(memoryType, errCode) * 1024
                        Case Else
                            Throw New AlreViaSystemException("Invalid memory type for this Processor.")
                    End Select
            End Select
            ' The error code is checked only after scaling, so a failed call throws instead of
            ' returning the scaled value.
            If errCode > 0 Then
                Throw New AlreViaSystemException(errCode)
            Else
                Return size
            End If
        End Function

#End Region

#Region "methods forced on me"

        ''' <summary>
        ''' Driver error codes are checked before the version result, so a timeout or password error
        ''' wins over any result value. Only when the error code is not one of those four is the
        ''' result itself used; for example, error 0 with result 2 gives WrongDriver.
        ''' </summary>
        Public Function TestCommunication() As CommunicationState
            Dim errorNumber As Integer
            Dim Result As Integer = _NativeMethods.TestVersion(errorNumber)
            Select Case errorNumber
                Case Is = &H1
                    Return CommunicationState.TimeoutToLink
                Case Is = &H2
                    Return CommunicationState.TimeoutFromLink
                Case Is = &H7D1
                    Return CommunicationState.TimeoutTcpIP
                Case Is = &H7D2
                    Return CommunicationState.WrongPassword
                Case Else
                    Select Case Result
                        Case Is = 0
                            Return CommunicationState.Ok
                        Case Is = 1, 2
                            Return CommunicationState.WrongDriver
                        Case Is = 3
                            Return CommunicationState.CommunicationError
                        Case Else
                            Return CommunicationState.UnknownError
                    End Select
            End Select
        End Function

#End Region

#Region "internal properties"

        Friend ReadOnly Property inDesignMode() As Boolean
            Get
                ' Exposes the protected DesignMode flag to other types in this assembly.
                Return DesignMode
            End Get
        End Property

        Friend ReadOnly Property NativeMethods() As NativeMethods
            Get
                ' Gives child objects in this assembly the same native wrapper, so all calls for
                ' this device share one wrapper instance.
                Return _NativeMethods
            End Get
        End Property

#End Region

#Region "functions and sub routines forced on me"

#Disable Warning CA1024 ' Use properties where appropriate
        <SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")> _
        Public Shared Function GetBtlDirectory() As String
            ' Reads the BTL value from either the current-user or local-machine hive. A trailing
            ' backslash is trimmed so callers combine paths consistently, e.g. "C:\AlreVia\" becomes
            ' "C:\AlreVia".
            Return Tools.GetRegistryValue(RegistryPath, "BTL", Tools.RegistryRegions.CurrentUser Or Tools.RegistryRegions.LocalMachine).TrimEnd("\"c)
        End Function
#Enable Warning CA1024 ' Use properties where appropriate

       <SuppressMessage("Microsoft.Design", "CA1024:UsePropertiesWhereAppropriate")> _
         Public Shared Function GetInstallationDirectory() As String
            ' Reads the same BTL value as GetBtlDirectory but only from the local-machine hive, so
            ' a current-user value is ignored here.
            Return Tools.GetRegistryValue(RegistryPath, "BTL", Tools.RegistryRegions.LocalMachine).TrimEnd("\"c)
        End Function

#End Region

#Region "to be made obsolete"

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never), _
        System.ComponentModel.Browsable(False)> _
        Public Sub Peek(ByVal address As Integer, ByVal count As Integer, _
                        ByVal pcArray As Integer(), ByVal pcArrayIndex As Integer)
            'check passed parameters
            Dim err As Exception = Tools.CheckArrayParameters(pcArrayIndex, count, pcArray.Length)
            ' Array index and count are checked against the array length before the address, so a
            ' bad array range throws first.
            If err IsNot Nothing Then Throw err
            If address < 0 Then Throw New ArgumentOutOfRangeException("address", "address must not be negative.")
            'safety done, so we can call with a good conscience
            Dim errCode As Integer
            ' The native call writes count values read from the device, starting at address, into
            ' pcArray beginning at pcArrayIndex.
            _NativeMethods.GetMemoryDSP(address, count, pcArray, pcArrayIndex, errCode)
            If errCode <> 0 Then Throw New AlreViaSystemException(errCode)
        End Sub

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never), _
        System.ComponentModel.Browsable(False)> _
        Public Sub Peek(ByVal address As Integer, ByVal count As Integer, ByVal pcArray As Integer())
            ' Fills the array from its first element.
            Peek(address, count, pcArray, 0)
        End Sub

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never), _
        System.ComponentModel.Browsable(False)> _
        Public Function PeekPar(ByVal index As Integer) As Integer
            Dim errCode As Integer
            ' Reads one integer parameter directly from the device by index, throwing on any
            ' nonzero error code.
            Dim result As Integer = _NativeMethods.GetPar(index, errCode)
            If errCode <> 0 Then Throw New AlreViaSystemException(errCode)
            Return result
        End Function

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never), _
        System.ComponentModel.Browsable(False)> _
        Public Sub PokePar(ByVal index As Integer, ByVal value As Integer)
            Dim errCode As Integer
            ' Uses the NativeMethods property, which returns the same wrapper as _NativeMethods.
            NativeMethods.SetPar(index, value, errCode)
            If errCode <> 0 Then Throw New AlreViaSystemException(errCode)
        End Sub

#End Region

        ''' <summary>
        ''' Enumeration for supported cultures.
        ''' </summary>
        Public Enum LanguageId
            ''' <summary>
            ''' SystemDefault is zero, so it is also the value an uninitialised LanguageId holds,
            ''' matching the default of _Language.
            ''' </summary>
            SystemDefault = &H0
            English = &H1
            German = &H2
        End Enum

    End Class

End Namespace
