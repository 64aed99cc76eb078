Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Driver
    ''' <summary>
    ''' Contains all native methods of the underlying alrevia32.dll/alrevia64.dll
    ''' </summary>
    ''' <list type="bullet">
    ''' <listheader><description>Version info</description></listheader>
    ''' <item><description><see cref="TestVersionHandler">TestVersion32(deviceNumber, msg, ByRef errorNumber)</see></description></item>
    ''' <listheader><description>Booting</description></listheader>
    ''' <item><description><see cref="BootHandler">Boot32(ByRef btlFileName, deviceNumber, boardSize, alreviaDllMessage, errorNumber)</see></description></item>
    ''' <listheader><description>Getting processor infos</description></listheader>
    ''' <item><description><see cref="GetWorkloadHandler">GetWorkload32(priority, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetFreeMemoryHandler">GetFreeMemory32(deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetFreeMemoryAllHandler">GetFreeMemoryAll32(memoryType, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetProcessorInfoHandler">GetProcessorInfo32(processor, cardType, version, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetKnownDevicenoHandler">GetKnownDeviceno32(deviceNumbers, anzahl)</see></description></item>
    ''' <item><description><see cref="GetConnectionTypeHandler">GetConnectionType32(deviceNumber)</see></description></item>
    ''' <item><description><see cref="GetReferenceCountHandler">GetReferenceCount32()</see></description></item>
    ''' <item><description><see cref="GetDevIdHandler">GetDevId32(deviceNumber, pcArray, errorNumber)</see></description></item>
    ''' <listheader><description>Setting processes</description></listheader>
    ''' <item><description><see cref="LoadProcessHandler">LoadProcess32(ByRef fileName, deviceNumber, message, errorNumber)</see></description></item>
    ''' <item><description><see cref="StartProcessHandler">StartProcess32(processNumber, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="StopProcessHandler">StopProcess32(processNumber, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="ClearProcessHandler">ClearProcess32(processNumber, deviceNumber, errorNumber)</see></description></item>
    ''' <listheader><description>Processing settings</description></listheader>
    ''' <item><description><see cref="SetLanguageHandler">SetLanguage32(language)</see></description></item>
    ''' <listheader><description>Global parameters</description></listheader>
    ''' <item><description><see cref="SetFParHandler">SetFPar32(parameterNumber, value, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="SetFParDoubleHandler">SetFParDouble32(parameterNumber, value, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="SetParHandler">SetPar32(parameterNumber, value, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetParHandler">GetPar32(parameterNumber, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetParAllHandler">GetParAll32(startParameter, count, pcArray, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetFParHandler">GetFPar32(parameterNumber, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetFParDoubleHandler">GetFParDouble32(parameterNumber, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetFParAllHandler">GetFParAll32(startParameter, count, pcArray, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetFParAllDoubleHandler">GetFParAllDouble32(startParameter, count, pcArray, deviceNumber, errorNumber)</see></description></item>
    ''' <listheader><description>Data access</description></listheader>
    ''' <item><description><see cref="CreateDataHandler">CreateData32(dataNumber, dataOrFifo, size, location, dataType, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetDataLengthHandler">GetDataLength32(dataNumber, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetDataTypeHandler">GetDataType32(datanr, nadr, errorcode)</see></description></item>
    ''' <item><description><see cref="IsDataFifoHandler">IsDataFifo32(dataNumber, deviceNumber, errorNumber)</see></description></item>
    ''' <listheader><description>Data fields</description></listheader>
    ''' <item><description><see cref="GetDataHandler">GetData32(pcArray, dataType, dataNumber, start, count, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetFifoHandler">GetFifo32(pcArray, dataType, dataNumber, count, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="SetDataHandler">SetData32(pcArray, dataType, dataNumber, start, count, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="SetFifoHandler">SetFifo32(pcArray, dataType, dataNumber, count, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetFifoCountHandler">GetFifoCount32(fifoNumber, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetFifoEmptyHandler">GetFifoEmpty32(fifoNumber, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="ClearFifoHandler">ClearFifo32(fifoNumber, deviceNumber, errorNumber)</see></description></item>
    ''' <listheader><description>String data fields</description></listheader>
    ''' <item><description><see cref="GetDataToFileHandler">GetDataToFile32(ByRef fileName, dataNumber, startIndex, count, mode, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="SetDataFromFileHandler">SetDataFromFile32(ByRef fileName, dataType, dataNumber, startIndex, deviceNumber)</see></description></item>
    ''' <item><description><see cref="GetDataStringHandler">GetDataString32(ByRef pcArray, count, dataNumber, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="SetDataStringHandler">SetDataString32(ByRef pcArray, dataNumber, deviceNumber, errorNumber)</see></description></item>
    ''' <item><description><see cref="GetDataStringLengthHandler">GetDataStringLength32(dataNumber, deviceNumber, errorNumber)</see></description></item>
    ''' <listheader><description>Direct access to DSP memory</description></listheader>
    ''' <item><description><see cref="GetMemoryDSPHandler">GetMemoryDSP32(address, count, pcArray, deviceNumber, errorNumber)</see></description></item>
    ''' <listheader><description>Debugging</description></listheader>
    ''' <item><description><see cref="DebugModeOnHandler">DebugModeOn32(ByRef path, maxSize)</see></description></item>
    ''' <item><description><see cref="DebugModeOffHandler">DebugModeOff32()</see></description></item>
    ''' </list>
    <ComponentModel.Browsable(False), EditorBrowsable(EditorBrowsableState.Never)> _
    Friend NotInheritable Class NativeMethods

        ''' <summary>
        ''' Supplies DeviceNumber, narrowed to Short for every instance call, and inDesignMode,
        ''' which short-circuits every instance wrapper.
        ''' </summary>
        Private _AlreViaSystem As AlreViaSystem

        ''' <summary>
        ''' A private parameterless constructor blocks New NativeMethods() without an AlreViaSystem.
        ''' Instance methods would otherwise dereference a Nothing _AlreViaSystem.
        ''' </summary>
        Private Sub New()
            ' prevents instantiation of class NativeMethods
        End Sub

        ''' <summary>
        ''' Initializes a new instance of the <see cref="NativeMethods" /> class.
        ''' </summary>
        Public Sub New(AlreViaSystem As AlreViaSystem)
            ' Every instance call reads DeviceNumber and inDesignMode from this object at the
            ' moment of the call. A changed device number takes effect on the next call, not at
            ' construction.
            _AlreViaSystem = AlreViaSystem
            ' Instance methods call the *AnyCpu fields without checking them, so the handlers must
            ' be bound before any instance method can run. Doing it here guarantees that.
            InitIfNecessary()
        End Sub

        ''' <summary>
        ''' Shared, so binding happens once per process and is shared by every instance and by the
        ''' Shared wrappers.
        ''' </summary>
        Private Shared _Initialized As Boolean
        ''' <summary>
        ''' These fields stay Nothing until InitIfNecessary runs. Every path into this class, the
        ''' public constructor and each Shared wrapper, calls InitIfNecessary before using them.
        ''' </summary>
        Private Shared TestVersionAnyCpu As TestVersionHandler
        Private Shared BootAnyCpu As BootHandler
        Private Shared GetFreeMemoryAnyCpu As GetFreeMemoryHandler
        Private Shared GetFreeMemoryAllAnyCpu As GetFreeMemoryAllHandler
        Private Shared GetWorkloadAnyCpu As GetWorkloadHandler
        Private Shared GetProcessorInfoAnyCpu As GetProcessorInfoHandler
        Private Shared SetParAnyCpu As SetParHandler
        Private Shared SetFParAnyCpu As SetFParHandler
        Private Shared SetFParDoubleAnyCpu As SetFParDoubleHandler
        Private Shared GetParAnyCpu As GetParHandler
        Private Shared GetFParAnyCpu As GetFParHandler
        Private Shared GetFParDoubleAnyCpu As GetFParDoubleHandler
        Private Shared GetParAllAnyCpu As GetParAllHandler
        Private Shared GetFParAllAnyCpu As GetFParAllHandler
        Private Shared GetFParAllDoubleAnyCpu As GetFParAllDoubleHandler
        Private Shared GetKnownDevicenoAnyCpu As GetKnownDevicenoHandler
        Private Shared GetErrorTextAnyCpu As GetErrorTextHandler
        Private Shared LoadProcessAnyCpu As LoadProcessHandler
        Private Shared StartProcessAnyCpu As StartProcessHandler
        Private Shared StopProcessAnyCpu As StopProcessHandler
        Private Shared ClearProcessAnyCpu As ClearProcessHandler
        Private Shared CreateDataAnyCpu As CreateDataHandler
        Private Shared GetDataLengthAnyCpu As GetDataLengthHandler
        Private Shared IsDataFifoAnyCpu As IsDataFifoHandler
        Private Shared GetDataAnyCpu As GetDataHandler
        Private Shared SetDataAnyCpu As SetDataHandler
        Private Shared GetFifoAnyCpu As GetFifoHandler
        Private Shared SetFifoAnyCpu As SetFifoHandler
        Private Shared GetFifoCountAnyCpu As GetFifoCountHandler
        Private Shared GetFifoEmptyAnyCpu As GetFifoEmptyHandler
        Private Shared ClearFifoAnyCpu As ClearFifoHandler
        Private Shared GetDataStringAnyCpu As GetDataStringHandler
        Private Shared SetDataStringAnyCpu As SetDataStringHandler
        Private Shared GetDataStringLengthAnyCpu As GetDataStringLengthHandler
        Private Shared GetDataToFileAnyCpu As GetDataToFileHandler
        Private Shared SetDataFromFileAnyCpu As SetDataFromFileHandler
        Private Shared GetMemoryDSPAnyCpu As GetMemoryDSPHandler
        Private Shared GetConnectionTypeAnyCpu As GetConnectionTypeHandler
        Private Shared GetDataTypeAnyCpu As GetDataTypeHandler
        Private Shared SetLanguageAnyCpu As SetLanguageHandler
        Private Shared DebugModeOnAnyCpu As DebugModeOnHandler
        Private Shared DebugModeOffAnyCpu As DebugModeOffHandler
        Private Shared GetReferenceCountAnyCpu As GetReferenceCountHandler
        Private Shared GetDevIdAnyCpu As GetDevIdHandler

        ' AlreVia-Dlls einbinden
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_ADTest_Version")> _
        Private Shared Function TestVersion32( _
            ByVal deviceNumber As Short, _
            ByVal msg As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        ''' <summary>
        ''' Each native function is declared twice: once against alrevia32.dll and once against
        ''' alrevia64.dll, with the same entry point and signature. ExactSpelling makes the runtime
        ''' look up the EntryPoint name exactly as written, with no A or W suffix. CharSet.Ansi
        ''' converts strings to the ANSI code page. SetLastError makes the runtime save the Win32
        ''' last error after each call.
        ''' </summary>
        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_ADTest_Version")> _
        Private Shared Function TestVersion64( _
            ByVal deviceNumber As Short, _
            ByVal msg As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        ''' <summary>
        ''' VBByRefStr passes the string as an ANSI character buffer and copies its contents back
        ''' into the managed string after the call, which is why the parameter must be ByRef.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_ADboot")> _
        Private Shared Function Boot32( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef btlFileName As String, _
            ByVal deviceNumber As Short, _
            ByVal boardSize As Int32, _
            ByVal alrevia32DllMessage As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_ADboot")> _
        Private Shared Function Boot64( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef btlFileName As String, _
            ByVal deviceNumber As Short, _
            ByVal boardSize As Int32, _
            ByVal alrevia32DllMessage As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_AD_Memory")> _
        Private Shared Function GetFreeMemory32( _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_AD_Memory")> _
        Private Shared Function GetFreeMemory64( _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_AD_Memory_all")> _
        Private Shared Function GetFreeMemoryAll32( _
            ByVal memoryType As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_AD_Memory_all")> _
        Private Shared Function GetFreeMemoryAll64( _
            ByVal memoryType As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_AD_Workload")> _
        Private Shared Function GetWorkload32( _
            ByVal priority As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_AD_Workload")> _
        Private Shared Function GetWorkload64( _
            ByVal priority As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        ''' <summary>
        ''' A Boolean return uses default marshaling, which reads a 4-byte Win32 BOOL; any non-zero
        ''' value becomes True.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Alrevia_Test_Transputer")> _
        Private Shared Function GetProcessorInfo32( _
            ByRef processor As Integer, _
            ByRef card_type As Integer, _
            ByRef version As Integer, _
            ByVal deviceNumber As Short, _
            ByRef errorcode As Int32 _
        ) As Boolean
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Alrevia_Test_Transputer")> _
        Private Shared Function GetProcessorInfo64( _
            ByRef processor As Integer, _
            ByRef card_type As Integer, _
            ByRef version As Integer, _
            ByVal deviceNumber As Short, _
            ByRef errorcode As Int32 _
        ) As Boolean
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Set_ADBPar")> _
        Private Shared Function SetPar32( _
            ByVal parameterNumber As Short, _
            ByVal value As Integer, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Set_ADBPar")> _
        Private Shared Function SetPar64( _
            ByVal parameterNumber As Short, _
            ByVal value As Integer, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Set_ADBFPar")> _
        Private Shared Function SetFPar32( _
            ByVal parameterNumber As Short, _
            ByVal value As Single, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Set_ADBFPar")> _
        Private Shared Function SetFPar64( _
            ByVal parameterNumber As Short, _
            ByVal value As Single, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Set_ADBFPar_Double")> _
        Private Shared Function SetFParDouble32( _
            ByVal parameterNumber As Short, _
            ByVal value As Double, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Set_ADBFPar_Double")> _
        Private Shared Function SetFParDouble64( _
            ByVal parameterNumber As Short, _
            ByVal value As Double, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_ADBPar")> _
        Private Shared Function GetPar32( _
            ByVal parameterNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_ADBPar")> _
        Private Shared Function GetPar64( _
            ByVal parameterNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_ADBFPar")> _
        Private Shared Function GetFPar32( _
            ByVal parameterNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Single
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_ADBFPar")> _
        Private Shared Function GetFPar64( _
            ByVal parameterNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Single
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_ADBFPar_Double")> _
        Private Shared Function GetFParDouble32( _
            ByVal parameterNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Double
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_ADBFPar_Double")> _
        Private Shared Function GetFParDouble64( _
            ByVal parameterNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Double
        End Function

        ''' <summary>
        ''' count is a Short, so each call can only ask for as many parameters as fits a 16-bit
        ''' count. pcArray is a raw pointer that the caller pins.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_ADBPar_All")> _
        Private Shared Function GetParAll32( _
            ByVal startParameter As Short, _
            ByVal count As Short, _
            ByVal pcArray As IntPtr, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_ADBPar_All")> _
        Private Shared Function GetParAll64( _
            ByVal startParameter As Short, _
            ByVal count As Short, _
            ByVal pcArray As IntPtr, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_ADBFPar_All")> _
        Private Shared Function GetFParAll32( _
            ByVal startParameter As Short, _
            ByVal count As Short, _
            ByVal pcArray As IntPtr, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_ADBFPar_All")> _
        Private Shared Function GetFParAll64( _
            ByVal startParameter As Short, _
            ByVal count As Short, _
            ByVal pcArray As IntPtr, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_ADBFPar_All_Double")> _
        Private Shared Function GetFParAllDouble32( _
            ByVal startParameter As Short, _
            ByVal count As Short, _
            ByVal pcArray As IntPtr, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_ADBFPar_All_Double")> _
        Private Shared Function GetFParAllDouble64( _
            ByVal startParameter As Short, _
            ByVal count As Short, _
            ByVal pcArray As IntPtr, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        ''' <summary>
        ''' deviceNumbers is a raw pointer to a pinned Short array. anzahl is both read and written
        ''' by the native side.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="Get_Known_Deviceno")> _
        Private Shared Function GetKnownDeviceno32( _
            ByVal deviceNumbers As IntPtr, _
            ByRef anzahl As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="Get_Known_Deviceno")> _
        Private Shared Function GetKnownDeviceno64( _
            ByVal deviceNumbers As IntPtr, _
            ByRef anzahl As Int32 _
        ) As Short
        End Function

        ''' <summary>
        ''' getText is filled in place through the VBByRefStr buffer; maxStringLength tells the
        ''' native side how much it may write.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="ADGetErrorText")> _
        Private Shared Function GetErrorText32( _
            ByVal errorCode As Int32, _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef getText As String, _
            ByVal maxStringLength As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="ADGetErrorText")> _
        Private Shared Function GetErrorText64( _
            ByVal errorCode As Int32, _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef getText As String, _
            ByVal maxStringLength As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_ADBload")> _
        Private Shared Function LoadProcess32( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef fileName As String, _
            ByVal deviceNumber As Short, _
            ByVal message As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_ADBload")> _
        Private Shared Function LoadProcess64( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef fileName As String, _
            ByVal deviceNumber As Short, _
            ByVal message As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_ADB_Start")> _
        Private Shared Function StartProcess32( _
            ByVal processNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_ADB_Start")> _
        Private Shared Function StartProcess64( _
            ByVal processNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_ADB_Stop")> _
        Private Shared Function StopProcess32( _
            ByVal processNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_ADB_Stop")> _
        Private Shared Function StopProcess64( _
            ByVal processNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Clear_Process")> _
        Private Shared Function ClearProcess32( _
            ByVal processNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Clear_Process")> _
        Private Shared Function ClearProcess64( _
            ByVal processNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        ''' <summary>
        ''' size is 32-bit while the other numbers are 16-bit; keep the Int32 when editing the
        ''' signature.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="int_e_CreateData")> _
        Private Shared Function CreateData32( _
            ByVal dataNumber As Short, _
            ByVal dataOrFifo As Short, _
            ByVal size As Int32, _
            ByVal location As Short, _
            ByVal dataType As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="int_e_CreateData")> _
        Private Shared Function CreateData64( _
            ByVal dataNumber As Short, _
            ByVal dataOrFifo As Short, _
            ByVal size As Int32, _
            ByVal location As Short, _
            ByVal dataType As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_GetDataLength")> _
        Private Shared Function GetDataLength32( _
            ByVal dataNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_GetDataLength")> _
        Private Shared Function GetDataLength64( _
            ByVal dataNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Ist_Data_Fifo")> _
        Private Shared Function IsDataFifo32( _
            ByVal dataNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Ist_Data_Fifo")> _
        Private Shared Function IsDataFifo64( _
            ByVal dataNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        ''' <summary>
        ''' pcArray is a raw IntPtr, so the element type is known only from the dataType code. The
        ''' pointer's element size and the code must agree, which the wrappers ensure through
        ''' TypeCodeToAlreViaSystemType.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_Data")> _
        Private Shared Function GetData32( _
            ByVal pcArray As IntPtr, _
            ByVal dataType As Short, _
            ByVal dataNumber As Short, _
            ByVal start As Int32, _
            ByVal count As Int32, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_Data")> _
        Private Shared Function GetData64( _
            ByVal pcArray As IntPtr, _
            ByVal dataType As Short, _
            ByVal dataNumber As Short, _
            ByVal start As Int32, _
            ByVal count As Int32, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Set_Data")> _
        Private Shared Function SetData32( _
            ByVal pcArray As IntPtr, _
            ByVal dataType As Short, _
            ByVal dataNumber As Short, _
            ByVal start As Int32, _
            ByVal count As Int32, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Set_Data")> _
        Private Shared Function SetData64( _
            ByVal pcArray As IntPtr, _
            ByVal dataType As Short, _
            ByVal dataNumber As Short, _
            ByVal start As Int32, _
            ByVal count As Int32, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        ''' <summary>
        ''' Like e_Get_Data but without a start index. count is 32-bit.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_Fifo")> _
        Private Shared Function GetFifo32( _
            ByVal pcArray As IntPtr, _
            ByVal dataType As Short, _
            ByVal dataNumber As Short, _
            ByVal count As Int32, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_Fifo")> _
        Private Shared Function GetFifo64( _
            ByVal pcArray As IntPtr, _
            ByVal dataType As Short, _
            ByVal dataNumber As Short, _
            ByVal count As Int32, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Set_Fifo")> _
        Private Shared Function SetFifo32( _
            ByVal pcArray As IntPtr, _
            ByVal dataType As Short, _
            ByVal dataNumber As Short, _
            ByVal count As Int32, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function
        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Set_Fifo")> _
        Private Shared Function SetFifo64( _
            ByVal pcArray As IntPtr, _
            ByVal dataType As Short, _
            ByVal dataNumber As Short, _
            ByVal count As Int32, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        ''' <summary>
        ''' The parameter name DeviceNo differs from deviceNumber elsewhere; only position and type
        ''' matter to marshaling.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_Fifo_Count")> _
        Private Shared Function GetFifoCount32( _
            ByVal fifoNumber As Short, _
            ByVal DeviceNo As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_Fifo_Count")> _
        Private Shared Function GetFifoCount64( _
            ByVal fifoNumber As Short, _
            ByVal DeviceNo As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_Fifo_Empty")> _
        Private Shared Function GetFifoEmpty32( _
            ByVal fifoNumber As Short, _
            ByVal DeviceNo As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_Fifo_Empty")> _
        Private Shared Function GetFifoEmpty64( _
            ByVal fifoNumber As Short, _
            ByVal DeviceNo As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Clear_Fifo")> _
        Private Shared Function ClearFifo32( _
            ByVal fifoNumber As Short, _
            ByVal DeviceNo As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Clear_Fifo")> _
        Private Shared Function ClearFifo64( _
            ByVal fifoNumber As Short, _
            ByVal DeviceNo As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        ''' <summary>
        ''' dataNumber is Int32 here, unlike the Short used by most other data functions.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_Data_String")> _
        Private Shared Function GetDataString32( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pcArray As String, _
            ByVal count As Int32, _
            ByVal dataNumber As Int32, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_Data_String")> _
        Private Shared Function GetDataString64( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pcArray As String, _
            ByVal count As Int32, _
            ByVal dataNumber As Int32, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Set_Data_String")> _
        Private Shared Function SetDataString32( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pcArray As String, _
            ByVal dataNumber As Int32, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Set_Data_String")> _
        Private Shared Function SetDataString64( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pcArray As String, _
            ByVal dataNumber As Int32, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_Data_String_Length")> _
        Private Shared Function GetDataStringLength32( _
            ByVal dataNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_Data_String_Length")> _
        Private Shared Function GetDataStringLength64( _
            ByVal dataNumber As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Int32
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_SaveFast")> _
        Private Shared Function GetDataToFile32( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef fileName As String, _
            ByVal dataNumber As Short, _
            ByVal startIndex As Int32, _
            ByVal count As Int32, _
            ByVal mode As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_SaveFast")> _
        Private Shared Function GetDataToFile64( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef fileName As String, _
            ByVal dataNumber As Short, _
            ByVal startIndex As Int32, _
            ByVal count As Int32, _
            ByVal mode As Short, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        ''' <summary>
        ''' This entry point has no errorNumber parameter; its Short result is the only status.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="File2Data")> _
        Private Shared Function SetDataFromFile32( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef fileName As String, _
            ByVal dataType As Short, _
            ByVal dataNumber As Short, _
            ByVal startIndex As Int32, _
            ByVal deviceNumber As Short _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="File2Data")> _
        Private Shared Function SetDataFromFile64( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef fileName As String, _
            ByVal dataType As Short, _
            ByVal dataNumber As Short, _
            ByVal startIndex As Int32, _
            ByVal deviceNumber As Short _
        ) As Short
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_Memory_dsp")> _
        Private Shared Function GetMemoryDSP32( _
            ByVal address As Int32, _
            ByVal count As Int32, _
            ByVal pcArray As IntPtr, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_Get_Memory_dsp")> _
        Private Shared Function GetMemoryDSP64( _
            ByVal address As Int32, _
            ByVal count As Int32, _
            ByVal pcArray As IntPtr, _
            ByVal deviceNumber As Short, _
            ByRef errorNumber As Int32 _
       ) As Short
        End Function

        ''' <summary>
        ''' With ExactSpelling the EntryPoint string must match the library export character for
        ''' character, so it must not be respelled.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="ADGetConnectionTyp")> _
        Private Shared Function GetConnectionType32( _
            ByVal DeviceNo As Short _
        ) As Int32
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="ADGetConnectionTyp")> _
        Private Shared Function GetConnectionType64( _
            ByVal DeviceNo As Short _
        ) As Int32
        End Function

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_GetDataTyp")> _
        Private Shared Function GetDataType32( _
            ByVal datanr As Short, _
            ByVal nadr As Short, _
            ByRef errorcode As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_GetDataTyp")> _
        Private Shared Function GetDataType64( _
            ByVal datanr As Short, _
            ByVal nadr As Short, _
            ByRef errorcode As Int32 _
        ) As Short
        End Function

        ''' <summary>
        ''' Declared as a Sub because the native function returns nothing.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="ADSetLanguage")> _
        Private Shared Sub SetLanguage32( _
            ByVal language As Int32 _
        )
        End Sub

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="ADSetLanguage")> _
        Private Shared Sub SetLanguage64( _
            ByVal language As Int32 _
        )
        End Sub

        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="alrevia_debug_mode_on")> _
        Private Shared Function DebugModeOn32( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef path As String, _
            ByVal maxSize As Integer _
        ) As Int32
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="alrevia_debug_mode_on")> _
        Private Shared Function DebugModeOn64( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef path As String, _
            ByVal maxSize As Integer _
        ) As Int32
        End Function

        ''' <summary>
        ''' Takes and returns nothing.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="alrevia_debug_mode_off")> _
        Private Shared Sub DebugModeOff32()
        End Sub

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="alrevia_debug_mode_off")> _
        Private Shared Sub DebugModeOff64()
        End Sub

        ''' <summary>
        ''' The EntryPoint spelling must match the export exactly.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="Get_Referenz_Count")> _
        Private Shared Function GetReferenceCount32() As Int32
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="Get_Referenz_Count")> _
        Private Shared Function GetReferenceCount64() As Int32
        End Function

        ''' <summary>
        ''' pcArray is a raw pointer; the native side gets no length with it.
        ''' </summary>
        <DllImport("alrevia32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_get_dev_id")> _
        Private Shared Function GetDevId32( _
            ByVal deviceNumber As Short, _
            ByVal pcArray As IntPtr, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        <DllImport("alrevia64.dll", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True, EntryPoint:="e_get_dev_id")> _
        Private Shared Function GetDevId64( _
            ByVal deviceNumber As Short, _
            ByVal pcArray As IntPtr, _
            ByRef errorNumber As Int32 _
        ) As Short
        End Function

        ''' <summary>
        ''' <para>
        ''' Displays the version number of the AlreVia DLL files.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>TestVersion32(deviceNumber, msg, ref errorNumber)</c></para>
        ''' <seealso href="m2441_20.htm">
        ''' German driver documentation online: <c>TestVersion32(deviceNumber, msg, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_25.htm">
        ''' English driver documentation online: <c>TestVersion32(deviceNumber, msg, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        ''' <returns>
        ''' <para>Type Integer: The version number of the used AlreVia DLL.</para>        
        ''' </returns>
        Friend Function TestVersion(ByRef errorNumber As Int32) As Integer
            ' In design mode every instance wrapper returns before any native call. It returns 0,
            ' False or the zero enum value and leaves errorNumber as the caller passed it in. For
            ' the many functions where 0 means no error, the result looks like success, so callers
            ' cannot tell from it that nothing ran.
            If _AlreViaSystem.inDesignMode Then Return 0
            ' msg is always passed as 0. The Short result is widened to Integer.
            Return CInt(TestVersionAnyCpu( _
                CType(_AlreViaSystem.DeviceNumber, Int16), _
                0, _
                errorNumber _
            ))
        End Function

        ''' <summary>
        ''' <para>
        ''' Boots a Processor.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>Boot32(btlFileName, deviceNumber, boardSize, deviceDLLmsg, ref errorNumber)</c></para>
        ''' <seealso href="m2441_26.htm">
        ''' German driver documentation online: <c>Boot32(btlFileName, deviceNumber, boardSize, deviceDLLmsg, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_30.htm">
        ''' English driver documentation online: <c>Boot32(btlFileName, deviceNumber, boardSize, deviceDLLmsg, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="btlFileName">In,String: Btl file name and absolute path.</param>
        ''' <param name="boardSize">
        ''' In,Integer: <para>0=all, 245=AlreVia-Pro, 345=AlreVia-Gold, 244=AlreVia-Light, other = no board (Memory board).</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        ''' <returns>
        ''' <para>Type Integer: The result of the native boot call.</para>        
        ''' </returns>
        Friend Function Boot(ByVal btlFileName As String, _
                                ByVal boardSize As Integer, _
                                ByRef errorNumber As Int32) As Integer
            ' Design mode returns 0 without booting. boardSize is passed through unchanged.
            If _AlreViaSystem.inDesignMode Then Return 0
            ' btlFileName is marshaled as a VBByRefStr ANSI buffer. Because the wrapper takes it
            ' ByVal, any text the native side writes back stays local. deviceDLL message is always
            ' passed as 0.
            Return CInt(BootAnyCpu( _
                btlFileName, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                CType(boardSize, Int32), _
                CType(0, Short), _
                errorNumber _
            ))
        End Function

        ''' <summary>
        ''' <para>
        ''' Returns the free DRAM memory of the AlreVia-Pro II memory board.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetFreeMemory32(deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_27.htm">
        ''' German driver documentation online: <c>GetFreeMemory32(deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_31.htm">
        ''' English driver documentation online: <c>GetFreeMemory32(deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        ''' <returns>
        ''' <para>Type Integer: The free DRAM Size of the AlreVia-Pro II memory board.</para>        
        ''' </returns>
        Friend Function GetFreeMemory(ByRef errorNumber As Int32) As Integer
            ' Design mode returns 0 free memory.
            If _AlreViaSystem.inDesignMode Then Return 0
            Return CInt(GetFreeMemoryAnyCpu( _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            ))
        End Function

        ''' <summary>
        ''' <para>
        ''' Returns the whole possible DRAM size of the system.
        ''' If installed, Star-Dual Ports will be subtracted.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetFreeMemoryAll32(memoryType, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_80.htm">
        ''' German driver documentation online: <c>GetFreeMemoryAll32(memoryType, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_88.htm">
        ''' English driver documentation online: <c>GetFreeMemoryAll32(memoryType, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="memoryType">
        ''' In,MemoryTypes.Type: <para>The memory type to be checked.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        ''' <returns>
        ''' <para>Type Integer: The whole possible DRAM size of the system.
        ''' If installed, Star-Dual Ports will be subtracted.</para>   
        ''' </returns>
        Friend Function GetFreeMemoryAll(ByVal memoryType As MemoryTypes.Type, ByRef errorNumber As Int32) As Integer
            ' Design mode returns 0.
            If _AlreViaSystem.inDesignMode Then Return 0
            ' The MemoryTypes.Type value is narrowed to the 16-bit memoryType the native function
            ' takes.
            Return CInt(GetFreeMemoryAllAnyCpu( _
                CType(memoryType, Short), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            ))
        End Function

        ''' <summary>
        ''' <para>
        ''' Besides the processor with highest priority, there are also the processors with lower priorities. The Workload-
        ''' Value corresponds to the loading of these processors and is therefore automatically set on 0 if necessary.
        ''' If all processes are only started with specific priority, the displayed value corresponds exactly to the
        ''' workload of the highest priority.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetWorkload32(priority, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_25.htm">
        ''' German driver documentation online: <c>GetWorkload32(priority, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_29.htm">
        ''' English driver documentation online: <c>GetWorkload32(priority, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="priority">
        ''' In,Short: <para>Priority of the process to be checked (1 to 8).</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        ''' <returns>
        ''' <para>Type Short: Processor workload in %. Or an error code if the value is negative.</para>        
        ''' </returns>
        Friend Function GetWorkload(ByVal priority As Short, ByRef errorNumber As Int32) As Short
            ' Design mode returns 0. That is also a valid workload value, unlike the negative
            ' error results.
            If _AlreViaSystem.inDesignMode Then Return 0
            ' priority is passed through as given; the 1 to 8 range in the XML summary is not
            ' checked here.
            Return GetWorkloadAnyCpu( _
                priority, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
        End Function

        ''' <summary>
        ''' <para>
        ''' The type of the processor in the current system will be read out. The information will be
        ''' returned as an hexadecimal value. Predefined types: 1 to 11 (T805), 10 to 17 (T222), 40 to 47 (ADSP2181),
        ''' 2 (ADSP21065L), 50 to 57 (ADSP21161N), 60 to 67 (ADSP21062), 70 to 77 (ADSP21262), ...
        ''' 244=AlreVia-Light, 345=AlreVia-Gold, ...
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetProcessorInfo32(processor, cardType, version, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_13.htm">
        ''' German driver documentation online: <c>GetProcessorInfo32(processor, cardType, version, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_17.htm">
        ''' English driver documentation online: <c>GetProcessorInfo32(processor, cardType, version, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        ''' <returns>
        ''' <para>Type Integer: The processor type as hexadecimal value.</para>        
        ''' </returns>
        Friend Function GetProcessorType(ByRef errorNumber As Int32) As Integer
            ' Design mode returns 0 as the processor type.
            If _AlreViaSystem.inDesignMode Then Return 0
            Dim processorType As Integer
            Dim cardType As Integer
            Dim VersionNumber As Integer
            ' The Boolean result is discarded, so errorNumber is the only failure signal. cardType
            ' and VersionNumber are filled but thrown away; GetProcessorInfo returns all three.
            GetProcessorInfoAnyCpu( _
                processorType, _
                cardType, _
                VersionNumber, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            ' processorType starts at 0, so a call that writes nothing returns 0.
            Return processorType
        End Function

        ''' <summary>
        ''' <para>
        ''' The type of the processor in the current system will be read out. The information will be
        ''' returned as an hexadecimal value. Predefined types: 1 to 11 (T805), 10 to 17 (T222), 40 to 47 (ADSP2181),
        ''' 2 (ADSP21065L), 50 to 57 (ADSP21161N), 60 to 67 (ADSP21062), 70 to 77 (ADSP21262), ...
        ''' 244=AlreVia-Light, 345=AlreVia-Gold, ...
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetProcessorInfo32(processor, cardType, version, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_13.htm">
        ''' German driver documentation online: <c>GetProcessorInfo32(processor, cardType, version, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_17.htm">
        ''' English driver documentation online: <c>GetProcessorInfo32(processor, cardType, version, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="ProcessorType">Out,Int32: The processor type as hexadecimal value.</param>
        ''' <param name="CardType">Out,Int32: The type of the card as hexadecimal value</param>
        ''' <param name="BtlVersion">Out,Int32: The BTL version as hexadecimal value.</param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Sub GetProcessorInfo(ByRef ProcessorType As Integer, ByRef CardType As Integer, ByRef BtlVersion As Integer, ByRef errorNumber As Int32)
            ' Design mode leaves all three ByRef outputs as the caller passed them.
            If _AlreViaSystem.inDesignMode Then Return
            GetProcessorInfoAnyCpu( _
                ProcessorType, _
                CardType, _
                BtlVersion, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
        End Sub

        ''' <summary>
        ''' <para>
        ''' The value of the parameter number ParameterNo will be written into the AlreVia-System. The global
        ''' parameters (both, float and integer) can be used by all the processes of the Alrevia-System.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetPar32(parameterNumber, value, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_51.htm">
        ''' German driver documentation online: <c>SetPar32(parameterNumber, value, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_55.htm">
        ''' English driver documentation online: <c>SetPar32(parameterNumber, value, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="parameterNumber">In,Integer: Number of the parameter.</param>
        ''' <param name="value">In,Integer: Value to be written.</param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function SetPar(ByVal parameterNumber As Integer, _
                                  ByVal value As Integer, _
                                  ByRef errorNumber As Int32) As Short
            ' Design mode returns 0 and writes nothing.
            If _AlreViaSystem.inDesignMode Then Return 0
            ' parameterNumber is narrowed to Short because e_Set_ADBPar takes a 16-bit parameter
            ' number. The CType of value to Integer does not change it.
            Return CShort(SetParAnyCpu( _
                CType(parameterNumber, Short), _
                CType(value, Integer), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            ))
        End Function

        ''' <summary>
        ''' <para>
        ''' The value of the parameter number ParameterNo will be written into the AlreVia-System. The global
        ''' parameters (both, float and integer) can be used by all the processes of the Alrevia-System.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetFPar32(parameterNumber, value, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_52.htm">
        ''' German driver documentation online: <c>SetFPar32(parameterNumber, value, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_56.htm">
        ''' English driver documentation online: <c>SetFPar32(parameterNumber, value, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="parameterNumber">In,Integer: Number of the parameter.</param>
        ''' <param name="value">In,Single: Value to be written.</param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function SetFPar(ByVal parameterNumber As Integer, _
                                   ByVal value As Single, _
                                   ByRef errorNumber As Int32) As Short
            ' Design mode returns 0.
            If _AlreViaSystem.inDesignMode Then Return 0
            ' value goes to the native side as a 32-bit Single.
            Return CShort(SetFParAnyCpu( _
                CType(parameterNumber, Short), _
                value, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            ))
        End Function

        ''' <summary>
        ''' <para>
        ''' The value of the parameter number ParameterNo will be written into the AlreVia-System. The global
        ''' parameters (both, float and integer) can be used by all the processes of the Alrevia-System.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetFParDouble32(parameterNumber, value, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_121.htm">
        ''' German driver documentation online: <c>SetFParDoubleA32(parameterNumber, value, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_58.htm">
        ''' English driver documentation online: <c>SetFParDoubleA32(parameterNumber, value, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="parameterNumber">In,Integer: Number of the parameter.</param>
        ''' <param name="value">In,Double: Value to be written.</param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function SetFParDouble(ByVal parameterNumber As Integer, _
                                   ByVal value As Double, _
                                   ByRef errorNumber As Int32) As Short
            ' Design mode returns 0.
            If _AlreViaSystem.inDesignMode Then Return 0
            ' value is sent as a 64-bit Double through the separate double entry point.
            Return CShort(SetFParDoubleAnyCpu( _
                CType(parameterNumber, Short), _
                value, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            ))
        End Function

        ''' <summary>
        ''' <para>
        ''' Returns the value of the global integer AlreVia-System parameter indicated by ParameterNo.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetPar32(parameterNumber, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_51.htm">
        ''' German driver documentation online: <c>GetPar32(parameterNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_55.htm">
        ''' English driver documentation online: <c>GetPar32(parameterNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="parameterNumber">In,Integer: Parameter number, which shall be returned.</param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetPar(ByVal parameterNumber As Integer, _
                                  ByRef errorNumber As Int32) As Integer
            ' Design mode returns 0, which is also a valid parameter value.
            If _AlreViaSystem.inDesignMode Then Return 0
            ' The Int32 from the native side is returned unchanged; CInt does not alter it.
            Return CInt(GetParAnyCpu( _
                CType(parameterNumber, Short), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            ))
        End Function

        ''' <summary>
        ''' <para>
        ''' Returns the value of the global float AlreVia-System parameter indicated by ParameterNo.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetFPar32(parameterNumber, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_52.htm">
        ''' German driver documentation online: <c>GetFPar32(parameterNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_56.htm">
        ''' English driver documentation online: <c>GetFPar32(parameterNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="parameterNumber">In,Integer: Parameter number, which shall be returned.</param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetFPar(ByVal parameterNumber As Integer, _
                                  ByRef errorNumber As Int32) As Single
            ' Design mode returns 0, which becomes 0.0.
            If _AlreViaSystem.inDesignMode Then Return 0
            Return GetFParAnyCpu( _
                CType(parameterNumber, Short), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
        End Function

        ''' <summary>
        ''' <para>
        ''' Returns the value of the global double float AlreVia-System parameter indicated by ParameterNo.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetFParDouble32(parameterNumber, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_122.htm">
        ''' German driver documentation online: <c>GetFParDoubleA32(parameterNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_60.htm">
        ''' English driver documentation online: <c>GetFParDoubleA32(parameterNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="parameterNumber">In,Integer: Parameter number, which shall be returned.</param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetFParDouble(ByVal parameterNumber As Integer, _
                                  ByRef errorNumber As Int32) As Double
            ' Design mode returns 0, which becomes 0.0.
            If _AlreViaSystem.inDesignMode Then Return 0
            Return GetFParDoubleAnyCpu( _
                CType(parameterNumber, Short), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
        End Function

        ''' <summary>
        ''' <para>
        ''' The global Alrevia system integer parameters will be read at once.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetParAll32(startParameter, count, pcArray, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_68.htm">
        ''' German driver documentation online: <c>GetParAll32(startParameter, count, pcArray, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_65.htm">
        ''' English driver documentation online: <c>GetParAll32(startParameter, count, pcArray, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="startParameter">In,Integer: Number of the first parameter.</param>
        ''' <param name="count">In,Integer: Number of elements to copy.</param>
        ''' <param name="pcArray">Out,Integer(): Array to hold the values.</param>
        ''' <param name="pcArrayIndex">In,Integer: Array start position.</param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetParAll(ByVal startParameter As Integer, _
                                  ByVal count As Integer, _
                                  ByVal pcArray() As Integer, _
                                  ByVal pcArrayIndex As Integer, _
                                  ByRef errorNumber As Int32) As Short
            ' Design mode returns before pinning, so pcArray is left untouched.
            If _AlreViaSystem.inDesignMode Then Return 0
            ' The array is pinned so the garbage collector cannot move it while the native side
            ' writes through the raw address computed below. Without pinning, a collection during
            ' the call could move the array and the write would land in unrelated memory.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' The index is widened to Int64 before the multiply so the byte offset is computed in
            ' 64 bits. Example: index 600000000 times 4 is 2400000000, which only fits in Int64.
            Dim tmp0 As Int64
            tmp0 = CType(pcArrayIndex, Int64)
            ' The start address is the array base plus 4 bytes per Integer element. Example:
            ' pcArrayIndex 3 puts the first parameter value into pcArray(3), 12 bytes past the
            ' base. Nothing checks that pcArrayIndex + count is at most pcArray.Length; the native
            ' side writes count values starting here.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 4 * (tmp0))
            ' count is narrowed to Short, so one call reads at most as many parameters as a 16-bit
            ' count can name. The first value written belongs to parameter startParameter.
            Dim ret As Short = GetParAllAnyCpu( _
                CType(startParameter, Short), _
                CType(count, Short), _
                mainPtr, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            ' The handle is released only after the native call has returned. Freeing it earlier
            ' would unpin the array while the native side could still be writing into it. An
            ' unfreed pinned handle keeps the array fixed in memory for the rest of the process.
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' The global Alrevia system float parameters will be read at once.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetFParAll32(startParameter, count, pcArray, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_69.htm">
        ''' German driver documentation online: <c>GetFParAll32(startParameter, count, pcArray, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_66.htm">
        ''' English driver documentation online: <c>GetFParAll32(startParameter, count, pcArray, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="startParameter">In,Integer: Number of the first parameter.</param>
        ''' <param name="count">In,Integer: Number of elements to copy.</param>
        ''' <param name="pcArray">Out,Single(): Array to hold the values.</param>
        ''' <param name="pcArrayIndex">In,Integer: Array start position.</param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetFParAll(ByVal startParameter As Integer, _
                                   ByVal count As Integer, _
                                   ByVal pcArray() As Single, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByRef errorNumber As Int32) As Short
            ' Design mode returns before pinning.
            If _AlreViaSystem.inDesignMode Then Return 0
            ' Pinned for the same reason as in GetParAll. The native side writes count Single
            ' values through a raw pointer.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            Dim tmp0 As Int64
            tmp0 = CType(pcArrayIndex, Int64)
            ' Single elements are 4 bytes, so pcArrayIndex 3 gives base + 12. The caller must size
            ' pcArray to at least pcArrayIndex + count elements.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 4 * (tmp0))
            Dim ret As Short = GetFParAllAnyCpu( _
                CType(startParameter, Short), _
                CType(count, Short), _
                mainPtr, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            ' Released after the call, the same as in GetParAll.
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' The global Alrevia system double float parameters will be read at once.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetFParAllDouble32(startParameter, count, pcArray, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_69.htm">
        ''' German driver documentation online: <c>GetFParAllA32(startParameter, count, pcArray, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_66.htm">
        ''' English driver documentation online: <c>GetFParAllA32(startParameter, count, pcArray, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="startParameter">In,Integer: Number of the first parameter.</param>
        ''' <param name="count">In,Integer: Number of elements to copy.</param>
        ''' <param name="pcArray">Out,Double(): Array to hold the values.</param>
        ''' <param name="pcArrayIndex">In,Integer: Array start position.</param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetFParAllDouble(ByVal startParameter As Integer, _
                                   ByVal count As Integer, _
                                   ByVal pcArray() As Double, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByRef errorNumber As Int32) As Short
            ' Design mode returns before pinning.
            If _AlreViaSystem.inDesignMode Then Return 0
            ' Pinned while the native side writes Double values.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            Dim tmp0 As Int64
            tmp0 = CType(pcArrayIndex, Int64)
            ' Double elements are 8 bytes, so the offset uses 8. Example: pcArrayIndex 3 gives
            ' base + 24, and count 10 then fills pcArray(3) through pcArray(12).
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 8 * (tmp0))
            Dim ret As Short = GetFParAllDoubleAnyCpu( _
                CType(startParameter, Short), _
                CType(count, Short), _
                mainPtr, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            ' Released only after the native call has returned.
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Returns the known devices.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetKnownDeviceno32(deviceNumbers, ref anzahl)</c></para>
        ''' <seealso href="m2441_9.htm">
        ''' German driver documentation online: <c>GetKnownDeviceno32(deviceNumbers, ref anzahl)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="deviceNumbers">In,Short(): Array of Int16 to hold the device numbers.</param>
        ''' <param name="anzahl">InOut,Integer: Number of device numbers.</param>
        ''' <returns>
        ''' <para>The return value of the native call.
        ''' </para>        
        ''' </returns>
        Friend Shared Function GetKnownDeviceno( _
            ByVal deviceNumbers() As Short, _
            ByRef anzahl As Integer _
        ) As Integer
            ' Shared and callable before any instance exists, so it binds the handlers itself. It
            ' has no design-mode check because there is no AlreViaSystem to ask.
            InitIfNecessary()

            ' Pinned because Get_Known_Deviceno fills the Short array through a raw pointer.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                deviceNumbers, _
                GCHandleType.Pinned _
            )
            Dim mainPtr As IntPtr = pinnedArray.AddrOfPinnedObject()
            ' anzahl is passed ByRef, so the value the native side leaves there reaches the
            ' caller. deviceNumbers must have room for as many entries as the native side may
            ' write.
            Dim ret As Short = GetKnownDevicenoAnyCpu( _
                mainPtr, _
                anzahl _
            )
            ' Released only after the native call has returned.
            pinnedArray.Free()

            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Returns the connection type of the AlreVia system given by deviceNumber.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>ADGetConnectionTyp(deviceNumber)</c></para>
        ''' </summary>
        ''' <param name="deviceNumber">
        ''' <para>Device number of the AlreVia system.</para>
        ''' </param>
        ''' <returns>
        ''' <para>The connection type reported by the AlreVia shared library.</para>
        ''' </returns>
        ''' <remarks>This member supports the AlreVia framework and is not intended to be used directly from your code.</remarks>
        Friend Shared Function GetConnectionType(ByVal deviceNumber As Integer) As Integer
            ' Shared, so it binds the handlers itself and has no design-mode check. deviceNumber
            ' is given by the caller, not taken from an instance.
            InitIfNecessary()

            ' The native function returns a plain Int32 and has no error parameter.
            Return GetConnectionTypeAnyCpu( _
                CType(deviceNumber, Short) _
            )
        End Function

        ''' <summary>
        ''' <para>
        ''' Get the error text addressed by the error code. In AlreVia.vxx.dll the GetErrorText
        ''' function can be used in .NET applications in languages such as VB.net, C# or C++, which
        ''' return the errorText as a string.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>ADGetErrorText(errorCode, ref getText, maxStringLength)</c></para>
        ''' <seealso href="m2441_21.htm">
        ''' German driver documentation online: <c>ADGetErrorText(errorCode, ref getText, maxStringLength)</c>
        ''' </seealso>
        ''' <seealso href="m2441_1.htm">
        ''' English driver documentation online: <c>ADGetErrorText(errorCode, ref getText, maxStringLength)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="errorCode">
        ''' <para>ErrorCode.</para>
        ''' </param>
        ''' <param name="getText">
        ''' <para>Returns the error text of the address errorCode.</para>
        ''' </param>
        ''' <param name="maxStringLength">
        ''' <para>Maximum length of the error text.</para>
        ''' </param>
        ''' <returns>
        ''' <para>The function returns an integer that contains the actual length of the text.</para>        
        ''' </returns>
        ''' <remarks>This member supports the AlreVia framework and is not intended to be used directly from your code.</remarks>
        Friend Shared Function GetErrorText( _
            ByVal errorCode As Integer, _
            ByRef getText As String, _
            ByVal maxStringLength As Integer _
        ) As Integer
            ' Shared, so it binds the handlers itself. It works without any device number.
            InitIfNecessary()
            ' getText passes straight through ByRef, so the caller receives the text. The
            ' VBByRefStr buffer is only as long as getText is on entry, so getText should already
            ' hold at least maxStringLength characters. The return value is the text length the
            ' native side reports.
            Return GetErrorTextAnyCpu( _
                errorCode, _
                getText, _
                maxStringLength _
            )
        End Function

        ''' <summary>
        ''' <para>
        ''' Check the existence of data field or fifo given by number. Data field number must be numbered beginning
        ''' with 1. Returns True if the native call returns a non-zero value, otherwise False.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>IsDataFifo32(dataNumber, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_38.htm">
        ''' German driver documentation online: <c>IsDataFifo32(dataNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the data field.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function IsDataFifo(ByVal dataNumber As Integer, ByRef errorNumber As Int32) As Boolean
            ' Design mode reports False, the same as "does not exist".
            If _AlreViaSystem.inDesignMode Then Return False

            ' Any non-zero native result counts as True, including a negative one.
            Return CInt(IsDataFifoAnyCpu(CType(dataNumber, Short), CType(_AlreViaSystem.DeviceNumber, Short), errorNumber)) <> 0
        End Function

        ''' <summary>
        ''' <para>
        ''' In a new process the INIT part will be executed; then the process remains waiting for Start
        ''' in state INITIALIZE. Returns 0 if no error occurs, otherwise negative. Fifos must not be
        ''' created inside a process.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>LoadProcess32(ByRef fileName, deviceNumber, message, ref errorNumber)</c></para>
        ''' <seealso href="m2441_04.htm">
        ''' German driver documentation online: <c>LoadProcess32(ByRef fileName, deviceNumber, message, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_00.htm">
        ''' English driver documentation online: <c>LoadProcess32(ByRef fileName, deviceNumber, message, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="fileName">
        ''' In,String: <para>Name of the TBasic file to be loaded incl. path name and type.</para>
        ''' </param>
        ''' <param name="message">In,Short: The message to be shown, if an not served error is raised.</param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function LoadProcess(ByVal fileName As String, _
                                    ByVal message As Short, _
                                    ByRef errorNumber As Int32) As Short
            ' Design mode returns 0, which the XML summary defines as success.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' fileName is a ByVal copy placed in a VBByRefStr slot; write-backs do not reach the
            ' caller. message is passed through unchanged.
            Return LoadProcessAnyCpu( _
                fileName, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                message, _
                errorNumber _
            )
        End Function

        ''' <summary>
        ''' <para>
        ''' The process given by process number will be started in its own priority at the point of the last
        ''' break. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>StartProcess32(processNumber, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_14.htm">
        ''' German driver documentation online: <c>StartProcess32(processNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_18.htm">
        ''' English driver documentation online: <c>StartProcess32(processNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="processNumber">
        ''' In,Integer: <para>Number of the process.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function StartProcess(ByVal processNumber As Integer, ByRef errorNumber As Int32) As Short
            ' Design mode returns 0, which reads as success.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' processNumber is narrowed to Short to match e_ADB_Start.
            Return StartProcessAnyCpu( _
                CType(processNumber, Short), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
        End Function

        ''' <summary>
        ''' <para>
        ''' The process given by process number will be stopped and can be started again at the next break of
        ''' the AlreVia-System. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>StopProcess32(processNumber, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_15.htm">
        ''' German driver documentation online: <c>StopProcess32(processNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_19.htm">
        ''' English driver documentation online: <c>StopProcess32(processNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="processNumber">
        ''' In,Integer: <para>Number of the process.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function StopProcess(ByVal processNumber As Integer, ByRef errorNumber As Int32) As Short
            ' Design mode returns 0, which reads as success.
            If _AlreViaSystem.inDesignMode Then Return 0

            Return StopProcessAnyCpu( _
                CType(processNumber, Short), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
        End Function

        ''' <summary>
        ''' <para>
        ''' The process given by process number will be cleared. Only an INIT part of another process can
        ''' be started now. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>ClearProcess32(processNumber, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_39.htm">
        ''' German driver documentation online: <c>ClearProcess32(processNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_43.htm">
        ''' English driver documentation online: <c>ClearProcess32(processNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="processNumber">
        ''' In,Integer: <para>Number of the process.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function ClearProcess(ByVal processNumber As Integer, ByRef errorNumber As Int32) As Short
            ' Design mode returns 0, which reads as success.
            If _AlreViaSystem.inDesignMode Then Return 0

            Return ClearProcessAnyCpu( _
                CType(processNumber, Short), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
        End Function

        ''' <summary>
        ''' <para>
        ''' Creates a data field or a fifo. Returns 0 if no error occurs, otherwise negative.
        ''' Data field numbers must begin with 1.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>int_e_CreateData(dataNumber, dataOrFifo, size, location, dataType, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_48.htm">
        ''' German driver documentation online: <c>int_e_CreateData(dataNumber, dataOrFifo, size, location, dataType, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_51.htm">
        ''' English driver documentation online: <c>int_e_CreateData(dataNumber, dataOrFifo, size, location, dataType, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the data field.</para>
        ''' </param>
        ''' <param name="dataOrFifo">
        ''' In,Short: <para>0=data, 1=fifo, 2=event fifo.</para>
        ''' </param>
        ''' <param name="size">
        ''' In,Integer: <para>Size of the data field in elements.</para>
        ''' </param>
        ''' <param name="location">
        ''' In,Integer: <para>For AlreVia-Light DM_LOCAL, for AlreVia-Pro II DM_LOCAL or DM_GLOBAL, DM_EXTERNAL or DM_F_EXTERNAL,
        ''' for AlreVia-Gold II DM_GLOBAL. The Creation mode needs an AlreVia-Pro II memory board.</para>
        ''' </param>
        ''' <param name="dataType">
        ''' In,Integer: <para>Type of the data field elements.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function CreateData(ByVal dataNumber As Integer, _
                                   ByVal dataOrFifo As Short, _
                                   ByVal size As Integer, _
                                   ByVal location As Integer, _
                                   ByVal dataType As Integer, _
                                   ByRef errorNumber As Int32) As Integer
            ' Design mode returns 0, which reads as success.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' dataType is passed through unchanged and is not mapped through
            ' TypeCodeToAlreViaSystemType, so the caller must supply the native type number itself.
            ' location and dataType are narrowed from Integer to Short; size stays 32-bit.
            Return CInt(CreateDataAnyCpu( _
                CType(dataNumber, Short), _
                dataOrFifo, _
                CType(size, Int32), _
                CType(location, Short), _
                CType(dataType, Short), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            ))
        End Function

        ''' <summary>
        ''' <para>
        ''' Returns the number of elements in the AlreVia data field given by DataNo. Returns 0 if data field does not exist,
        ''' or a negative value if an error occurs.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetDataLength32(dataNumber, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_34.htm">
        ''' German driver documentation online: <c>GetDataLength32(dataNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_37.htm">
        ''' English driver documentation online: <c>GetDataLength32(dataNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the data field.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetDataLength(ByVal dataNumber As Integer, _
                                      ByRef errorNumber As Int32) As Integer
            ' Design mode returns 0, the same value the XML summary gives for a data field that
            ' does not exist.
            If _AlreViaSystem.inDesignMode Then Return 0

            Return CInt(GetDataLengthAnyCpu( _
                CType(dataNumber, Short), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            ))
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the data field defined by dataNumber,
        ''' starting with element start, into the array pcArray. Elements must be of type Byte (UInt8),
        ''' which is expected from the AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetData32((IntPtr) pc, 10, dataNumber, start, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_38.htm">
        ''' German driver documentation online: <c>GetData32((IntPtr) pc, 10, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_42.htm">
        ''' English driver documentation online: <c>GetData32((IntPtr) pc, 10, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' Out,Byte(): <para>Destination array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of desination array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the source data field.</para>
        ''' </param>
        ''' <param name="start">
        ''' In,Integer: <para>Start index of the source data field.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetDataInt8(ByVal pcArray() As Byte, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal start As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            ' Design mode returns 0 and leaves pcArray unchanged.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned for the duration of e_Get_Data, which writes count Byte elements into managed
            ' memory.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Widened to Int64 before multiplying, as in GetParAll.
            Dim tmp0 As Int64
            tmp0 = CType(pcArrayIndex, Int64)
            ' One byte per element, so the offset equals the index. Example: pcArrayIndex 7 starts
            ' the copy at pcArray(7). The caller must size pcArray to hold pcArrayIndex + count
            ' bytes.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 1 * (tmp0))
            ' The type code comes from TypeCodeToAlreViaSystemType, so it always matches the element
            ' size used for the offset above. The code must also match the type of the data field
            ' on the device.
            Dim ret As Short = GetDataAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Byte), Short), _
                CType(dataNumber, Short), _
                start, _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            ' Released after the call. All GetData, SetData, GetFifo and SetFifo variants follow
            ' the same pin, call, free order.
            pinnedArray.Free()

            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the data field defined by dataNumber,
        ''' starting with element start, into the array pcArray. Elements must be of type Int16,
        ''' which is expected from the AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetData32((IntPtr) pc, 1, dataNumber, start, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_38.htm">
        ''' German driver documentation online: <c>GetData32((IntPtr) pc, 1, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_42.htm">
        ''' English driver documentation online: <c>GetData32((IntPtr) pc, 1, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' Out,Int16(): <para>Destination array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of desination array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the source data field.</para>
        ''' </param>
        ''' <param name="start">
        ''' In,Integer: <para>Start index of the source data field.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param> 
        Friend Function GetDataInt16(ByVal pcArray() As Short, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal start As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side writes Int16 elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            Dim tmp0 As Int64
            tmp0 = CType(pcArrayIndex, Int64)
            ' Int16 elements are 2 bytes, so pcArrayIndex 5 gives base + 10.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 2 * (tmp0))
            ' start and count are passed through unchanged as 32-bit values. Only dataNumber is
            ' narrowed to Short.
            Dim ret As Short = GetDataAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Int16), Short), _
                CType(dataNumber, Short), _
                start, _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the data field defined by dataNumber,
        ''' starting with element start, into the array pcArray. Elements must be of type Int32,
        ''' which is expected from the AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetData32((IntPtr) pc, 2, dataNumber, start, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_38.htm">
        ''' German driver documentation online: <c>GetData32((IntPtr) pc, 2, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_42.htm">
        ''' English driver documentation online: <c>GetData32((IntPtr) pc, 2, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' Out,Int32(): <para>Destination array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of desination array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the source data field.</para>
        ''' </param>
        ''' <param name="start">
        ''' In,Integer: <para>Start index of the source data field.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param> 
        Friend Function GetDataInt32(ByVal pcArray() As Int32, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal start As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side writes Int32 elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            Dim tmp0 As Int64
            tmp0 = CType(pcArrayIndex, Int64)
            ' Int32 elements are 4 bytes, so pcArrayIndex 5 gives base + 20.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 4 * (tmp0))
            Dim ret As Short = GetDataAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Int32), Short), _
                CType(dataNumber, Short), _
                start, _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the data field defined by dataNumber,
        ''' starting with element start, into the array pcArray. Elements must be of type Int64,
        ''' which is expected from the AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetData32((IntPtr) pc, 7, dataNumber, start, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_38.htm">
        ''' German driver documentation online: <c>GetData32((IntPtr) pc, 7, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_42.htm">
        ''' English driver documentation online: <c>GetData32((IntPtr) pc, 7, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' Out,Int64(): <para>Destination array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of desination array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the source data field.</para>
        ''' </param>
        ''' <param name="start">
        ''' In,Integer: <para>Start index of the source data field.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param> 
        Friend Function GetDataInt64(ByVal pcArray() As Long, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal start As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side writes Int64 elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            Dim tmp0 As Int64
            tmp0 = CType(pcArrayIndex, Int64)
            ' Int64 elements are 8 bytes, so pcArrayIndex 5 gives base + 40.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 8 * (tmp0))
            Dim ret As Short = GetDataAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Int64), Short), _
                CType(dataNumber, Short), _
                start, _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the data field defined by dataNumber,
        ''' starting with element start, into the array pcArray. Elements must be of type Single,
        ''' which is expected from the AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetData32((IntPtr) pc, 5, dataNumber, start, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_38.htm">
        ''' German driver documentation online: <c>GetData32((IntPtr) pc, 5, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_42.htm">
        ''' English driver documentation online: <c>GetData32((IntPtr) pc, 5, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' Out,Single(): <para>Destination array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of desination array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the source data field.</para>
        ''' </param>
        ''' <param name="start">
        ''' In,Integer: <para>Start index of the source data field.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param> 
        Friend Function GetDataSingle(ByVal pcArray() As Single, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal start As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side writes Single elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            Dim tmp0 As Int64
            tmp0 = CType(pcArrayIndex, Int64)
            ' Single elements are 4 bytes, so pcArrayIndex 5 gives base + 20.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 4 * (tmp0))
            Dim ret As Short = GetDataAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Single), Short), _
                CType(dataNumber, Short), _
                start, _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the data field defined by dataNumber,
        ''' starting with element start, into the array pcArray. Elements must be of type Double,
        ''' which is expected from the AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetData32((IntPtr) pc, 6, dataNumber, start, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_38.htm">
        ''' German driver documentation online: <c>GetData32((IntPtr) pc, 6, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_42.htm">
        ''' English driver documentation online: <c>GetData32((IntPtr) pc, 6, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' Out,Double(): <para>Destination array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of desination array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the source data field.</para>
        ''' </param>
        ''' <param name="start">
        ''' In,Integer: <para>Start index of the source data field.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param> 
        Friend Function GetDataDouble(ByVal pcArray() As Double, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal start As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side writes Double elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            Dim tmp0 As Int64
            tmp0 = CType(pcArrayIndex, Int64)
            ' Double elements are 8 bytes, so pcArrayIndex 5 gives base + 40.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 8 * (tmp0))
            Dim ret As Short = GetDataAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Double), Short), _
                CType(dataNumber, Short), _
                start, _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the array pcArray into the data field defined by
        ''' dataNumber, starting with element start. Elements must be of type Int8, expected by the
        ''' AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetData32((IntPtr) pc, 10, dataNumber, start, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_61.htm">
        ''' German driver documentation online: <c>SetData32((IntPtr) pc, 10, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_64.htm">
        ''' English driver documentation online: <c>SetData32((IntPtr) pc, 10, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' In,Byte(): <para>Source array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of source array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the destination data field.</para>
        ''' </param>
        ''' <param name="start">
        ''' In,Integer: <para>Start index of the destination data field.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param> 
        Friend Function SetDataInt8(ByVal pcArray() As Byte, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal start As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            ' Design mode returns 0 and sends nothing.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned so the native side reads from a fixed address while copying to the device.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' The index is multiplied as an Integer here and then added to the 64-bit base. One
            ' byte per element, so pcArrayIndex 7 sends pcArray(7) first. pcArrayIndex + count
            ' must stay within pcArray, because the native side reads count bytes from this
            ' address.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 1 * (pcArrayIndex))
            ' Same type-code mapping as GetDataInt8. The data field must already exist with a
            ' matching element type.
            Dim ret As Short = SetDataAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Byte), Short), _
                CType(dataNumber, Short), _
                start, _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the array pcArray into the data field defined by
        ''' dataNumber, starting with element start. Elements must be of type Int16, expected by the
        ''' AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetData32((IntPtr) pc, 1, dataNumber, start, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_61.htm">
        ''' German driver documentation online: <c>SetData32((IntPtr) pc, 1, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_65.htm">
        ''' English driver documentation online: <c>SetData32((IntPtr) pc, 1, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' In,Int16(): <para>Source array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of source array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the destination data field.</para>
        ''' </param>
        ''' <param name="start">
        ''' In,Integer: <para>Start index of the destination data field.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param> 
        Friend Function SetDataInt16(ByVal pcArray() As Short, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal start As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side reads Int16 elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Int16 elements are 2 bytes, so pcArrayIndex 5 sends pcArray(5) first from base + 10.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 2 * (pcArrayIndex))
            Dim ret As Short = SetDataAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Int16), Short), _
                CType(dataNumber, Short), _
                start, _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )

            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the array pcArray into the data field defined by
        ''' dataNumber, starting with element start. Elements must be of type Int32, expected by the
        ''' AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetData32((IntPtr) pc, 2, dataNumber, start, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_61.htm">
        ''' German driver documentation online: <c>SetData32((IntPtr) pc, 2, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_65.htm">
        ''' English driver documentation online: <c>SetData32((IntPtr) pc, 2, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' In,Int32(): <para>Source array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of source array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the destination data field.</para>
        ''' </param>
        ''' <param name="start">
        ''' In,Integer: <para>Start index of the destination data field.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param> 
        Friend Function SetDataInt32(ByVal pcArray() As Int32, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal start As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side reads Int32 elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Int32 elements are 4 bytes, so pcArrayIndex 5 gives base + 20.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 4 * (pcArrayIndex))
            Dim ret As Short = SetDataAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Int32), Short), _
                CType(dataNumber, Short), _
                start, _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )


            pinnedArray.Free()

            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the array pcArray into the data field defined by
        ''' dataNumber, starting with element start. Elements must be of type Int64, expected by the
        ''' AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetData32((IntPtr) pc, 7, dataNumber, start, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_61.htm">
        ''' German driver documentation online: <c>SetData32((IntPtr) pc, 7, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_65.htm">
        ''' English driver documentation online: <c>SetData32((IntPtr) pc, 7, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' In,Int64(): <para>Source array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of source array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the destination data field.</para>
        ''' </param>
        ''' <param name="start">
        ''' In,Integer: <para>Start index of the destination data field.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param> 
        Friend Function SetDataInt64(ByVal pcArray() As Long, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal start As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side reads Int64 elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Int64 elements are 8 bytes, so pcArrayIndex 5 gives base + 40.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 8 * (pcArrayIndex))
            Dim ret As Short = SetDataAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Int64), Short), _
                CType(dataNumber, Short), _
                start, _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the array pcArray into the data field defined by
        ''' dataNumber, starting with element start. Elements must be of type Single (float), expected by the
        ''' AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetData32((IntPtr) pc, 5, dataNumber, start, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_61.htm">
        ''' German driver documentation online: <c>SetData32((IntPtr) pc, 5, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_65.htm">
        ''' English driver documentation online: <c>SetData32((IntPtr) pc, 5, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' In,Single(): <para>Source array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of source array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the destination data field.</para>
        ''' </param>
        ''' <param name="start">
        ''' In,Integer: <para>Start index of the destination data field.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param> 
        Friend Function SetDataSingle(ByVal pcArray() As Single, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal start As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side reads Single elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Single elements are 4 bytes, so pcArrayIndex 5 gives base + 20.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 4 * (pcArrayIndex))
            Dim ret As Short = SetDataAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Single), Short), _
                CType(dataNumber, Short), _
                start, _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the array pcArray into the data field defined by
        ''' dataNumber, starting with element start. Elements must be of type Double (float), expected by the
        ''' AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetData32((IntPtr) pc, 6, dataNumber, start, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_61.htm">
        ''' German driver documentation online: <c>SetData32((IntPtr) pc, 6, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_65.htm">
        ''' English driver documentation online: <c>SetData32((IntPtr) pc, 6, dataNumber, start, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' In,Double(): <para>Source array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of source array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the destination data field.</para>
        ''' </param>
        ''' <param name="start">
        ''' In,Integer: <para>Start index of the destination data field.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param> 
        Friend Function SetDataDouble(ByVal pcArray() As Double, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal start As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side reads Double elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Double elements are 8 bytes, so pcArrayIndex 5 gives base + 40.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 8 * (pcArrayIndex))
            Dim ret As Short = SetDataAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Double), Short), _
                CType(dataNumber, Short), _
                start, _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the fifo defined by dataNumber into the
        ''' array pcArray. Elements must be of type Byte (UInt8), which is expected from the
        ''' AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetFifo32((IntPtr) pc, 10, dataNumber, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_38.htm">
        ''' German driver documentation online: <c>GetFifo32((IntPtr) pc, 10, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' Out,Byte(): <para>Destination array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of desination array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the source fifo.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetFifoInt8(ByVal pcArray() As Byte, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            ' Design mode returns 0 and leaves pcArray unchanged.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while e_Get_Fifo writes up to count Byte elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' One byte per element. The fifo call has no source start index; only the destination
            ' offset is set here.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 1 * (pcArrayIndex))
            ' The caller must make sure that count fits both the array space from pcArrayIndex and
            ' the elements waiting in the fifo. GetFifoCount reports the latter.
            Dim ret As Short = GetFifoAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Byte), Short), _
                CType(dataNumber, Short), _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the fifo defined by dataNumber into the
        ''' array pcArray. Elements must be of type Int16, which is expected from the
        ''' AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetFifo32((IntPtr) pc, 1, dataNumber, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_38.htm">
        ''' German driver documentation online: <c>GetFifo32((IntPtr) pc, 1, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' Out,Int16(): <para>Destination array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of desination array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the source fifo.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetFifoInt16(ByVal pcArray() As Short, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side writes Int16 elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Int16 elements are 2 bytes, so pcArrayIndex 4 gives base + 8.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 2 * (pcArrayIndex))
            Dim ret As Short = GetFifoAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Int16), Short), _
                CType(dataNumber, Short), _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the fifo defined by dataNumber into the
        ''' array pcArray. Elements must be of type Int32, which is expected from the
        ''' AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetFifo32((IntPtr) pc, 2, dataNumber, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_38.htm">
        ''' German driver documentation online: <c>GetFifo32((IntPtr) pc, 2, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' Out,Int32(): <para>Destination array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of desination array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the source fifo.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetFifoInt32(ByVal pcArray() As Int32, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side writes Int32 elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Int32 elements are 4 bytes, so pcArrayIndex 4 gives base + 16.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 4 * (pcArrayIndex))
            Dim ret As Short = GetFifoAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Int32), Short), _
                CType(dataNumber, Short), _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the fifo defined by dataNumber into the
        ''' array pcArray. Elements must be of type Int64, which is expected from the
        ''' AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetFifo32((IntPtr) pc, 7, dataNumber, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_38.htm">
        ''' German driver documentation online: <c>GetFifo32((IntPtr) pc, 7, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' Out,Int64(): <para>Destination array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of desination array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the source fifo.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetFifoInt64(ByVal pcArray() As Long, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side writes Int64 elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Int64 elements are 8 bytes, so pcArrayIndex 4 gives base + 32.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 8 * (pcArrayIndex))
            Dim ret As Short = GetFifoAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Int64), Short), _
                CType(dataNumber, Short), _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the fifo defined by dataNumber into the
        ''' array pcArray. Elements must be of type Single (float), which is expected from the
        ''' AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetFifo32((IntPtr) pc, 5, dataNumber, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_38.htm">
        ''' German driver documentation online: <c>GetFifo32((IntPtr) pc, 5, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' Out,Single(): <para>Destination array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of desination array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the source fifo.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetFifoSingle(ByVal pcArray() As Single, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side writes Single elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Single elements are 4 bytes, so pcArrayIndex 4 gives base + 16.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 4 * (pcArrayIndex))
            Dim ret As Short = GetFifoAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Single), Short), _
                CType(dataNumber, Short), _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies the elements, defined by count, from the fifo defined by dataNumber into the
        ''' array pcArray. Elements must be of type Double (float), which is expected from the
        ''' AlreVia system. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetFifo32((IntPtr) pc, 6, dataNumber, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_38.htm">
        ''' German driver documentation online: <c>GetFifo32((IntPtr) pc, 6, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' Out,Double(): <para>Destination array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of desination array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the source fifo.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetFifoDouble(ByVal pcArray() As Double, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side writes Double elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Double elements are 8 bytes, so pcArrayIndex 4 gives base + 32.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 8 * (pcArrayIndex))
            Dim ret As Short = GetFifoAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Double), Short), _
                CType(dataNumber, Short), _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Writes count elements of the array variable pcArray into the fifo given by dataNumber.
        ''' Returns 0 if no error occurs, otherwise negative. The fifo to be written must be of the correct type.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetFifo32((IntPtr) pc, 10, dataNumber, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_71.htm">
        ''' German driver documentation online: <c>SetFifo32((IntPtr) pc, 10, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_75.htm">
        ''' English driver documentation online: <c>SetFifo32((IntPtr) pc, 10, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' In,Byte(): <para>Source array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of source array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the destination fifo.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function SetFifoInt8(ByVal pcArray() As Byte, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            ' Design mode returns 0 and sends nothing.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while e_Set_Fifo reads count Byte elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' One byte per element. The caller must keep count at or below the free space that
            ' GetFifoEmpty reports.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 1 * (pcArrayIndex))
            Dim ret As Short = SetFifoAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Byte), Short), _
                CType(dataNumber, Short), _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Writes count elements of the array variable pcArray into the fifo given by dataNumber.
        ''' Returns 0 if no error occurs, otherwise negative. The fifo to be written must be of the correct type.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetFifo32((IntPtr) pc, 1, dataNumber, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_71.htm">
        ''' German driver documentation online: <c>SetFifo32((IntPtr) pc, 1, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_75.htm">
        ''' English driver documentation online: <c>SetFifo32((IntPtr) pc, 1, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' In,Int16(): <para>Source array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of source array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the destination fifo.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function SetFifoInt16(ByVal pcArray() As Short, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side reads Int16 elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Int16 elements are 2 bytes, so pcArrayIndex 4 gives base + 8.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 2 * (pcArrayIndex))
            Dim ret As Short = SetFifoAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Int16), Short), _
                CType(dataNumber, Short), _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Writes count elements of the array variable pcArray into the fifo given by dataNumber.
        ''' Returns 0 if no error occurs, otherwise negative. The fifo to be written must be of the correct type.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetFifo32((IntPtr) pc, 2, dataNumber, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_71.htm">
        ''' German driver documentation online: <c>SetFifo32((IntPtr) pc, 2, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_75.htm">
        ''' English driver documentation online: <c>SetFifo32((IntPtr) pc, 2, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' In,Int32(): <para>Source array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of source array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the destination fifo.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function SetFifoInt32(ByVal pcArray() As Int32, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side reads Int32 elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Int32 elements are 4 bytes, so pcArrayIndex 4 gives base + 16.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject.ToInt64() + 4 * (pcArrayIndex))
            Dim ret As Short = SetFifoAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Int32), Short), _
                CType(dataNumber, Short), _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Writes count elements of the array variable pcArray into the fifo given by dataNumber.
        ''' Returns 0 if no error occurs, otherwise negative. The fifo to be written must be of the correct type.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetFifo32((IntPtr) pc, 7, dataNumber, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_71.htm">
        ''' German driver documentation online: <c>SetFifo32((IntPtr) pc, 7, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_75.htm">
        ''' English driver documentation online: <c>SetFifo32((IntPtr) pc, 7, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' In,Int64(): <para>Source array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of source array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the destination fifo.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function SetFifoInt64(ByVal pcArray() As Long, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side reads Int64 elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Int64 elements are 8 bytes, so pcArrayIndex 4 gives base + 32.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject.ToInt64() + 8 * (pcArrayIndex))
            Dim ret As Short = SetFifoAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Int64), Short), _
                CType(dataNumber, Short), _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Writes count elements of the array variable pcArray into the fifo given by dataNumber.
        ''' Returns 0 if no error occurs, otherwise negative. The fifo to be written must be of the correct type.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetFifo32((IntPtr) pc, 5, dataNumber, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_71.htm">
        ''' German driver documentation online: <c>SetFifo32((IntPtr) pc, 5, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_75.htm">
        ''' English driver documentation online: <c>SetFifo32((IntPtr) pc, 5, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' In,Single(): <para>Source array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of source array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the destination fifo.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function SetFifoSingle(ByVal pcArray() As Single, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side reads Single elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Single elements are 4 bytes, so pcArrayIndex 4 gives base + 16.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject.ToInt64() + 4 * (pcArrayIndex))
            Dim ret As Short = SetFifoAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Single), Short), _
                CType(dataNumber, Short), _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Writes count elements of the array variable pcArray into the fifo given by dataNumber.
        ''' Returns 0 if no error occurs, otherwise negative. The fifo to be written must be of the correct type.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetFifo32((IntPtr) pc, 6, dataNumber, count, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_71.htm">
        ''' German driver documentation online: <c>SetFifo32((IntPtr) pc, 6, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_75.htm">
        ''' English driver documentation online: <c>SetFifo32((IntPtr) pc, 6, dataNumber, count, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' In,Double(): <para>Source array variable.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start of source array.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the destination fifo.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of elements to copy.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function SetFifoDouble(ByVal pcArray() As Double, _
                                   ByVal pcArrayIndex As Integer, _
                                   ByVal dataNumber As Integer, _
                                   ByVal count As Integer, _
                                   ByRef errorNumber As Int32) As Short
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while the native side reads Double elements.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Double elements are 8 bytes, so pcArrayIndex 4 gives base + 32.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject.ToInt64() + 8 * (pcArrayIndex))
            Dim ret As Short = SetFifoAnyCpu( _
                mainPtr, _
                CType(TypeCodeToAlreViaSystemType(TypeCode.Double), Short), _
                CType(dataNumber, Short), _
                count, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Returns the number of elements stored in the fifo to be checked, given by fifoNumber. Returns
        ''' a negative value if an error occurs.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetFifoCount32(fifoNumber, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_72.htm">
        ''' German driver documentation online: <c>GetFifoCount32(fifoNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_76.htm">
        ''' English driver documentation online: <c>GetFifoCount32(fifoNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="fifoNumber">
        ''' In,Integer: <para>Number of the fifo.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetFifoCount(ByVal fifoNumber As Integer, _
                                     ByRef errorNumber As Int32) As Integer
            ' Design mode returns 0, which reads as an empty fifo.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' fifoNumber is narrowed to Short. A negative result is an error, not a count.
            Return CInt(GetFifoCountAnyCpu( _
                CType(fifoNumber, Short), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            ))
        End Function

        ''' <summary>
        ''' <para>
        ''' Returns the number of empty elements in the fifo to be checked, given by fifoNumber.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetFifoEmpty32(fifoNumber, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_73.htm">
        ''' German driver documentation online: <c>GetFifoEmpty32(fifoNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_77.htm">
        ''' English driver documentation online: <c>GetFifoEmpty32(fifoNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="fifoNumber">
        ''' In,Integer: <para>Number of the fifo.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetFifoEmpty(ByVal fifoNumber As Integer, _
                                     ByRef errorNumber As Int32) As Integer
            ' Design mode returns 0, which reads as a full fifo.
            If _AlreViaSystem.inDesignMode Then Return 0

            Return CInt(GetFifoEmptyAnyCpu( _
                CType(fifoNumber, Short), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            ))
        End Function

        ''' <summary>
        ''' <para>
        ''' Clears the contents of the given fifoNumber. Returns 0 if no error occurs, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>ClearFifo32(fifoNumber, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_74.htm">
        ''' German driver documentation online: <c>ClearFifo32(fifoNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_78.htm">
        ''' English driver documentation online: <c>ClearFifo32(fifoNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="fifoNumber">
        ''' In,Integer: <para>Number of the fifo.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function ClearFifo(ByVal fifoNumber As Integer, _
                                  ByRef errorNumber As Int32) As Short
            ' Design mode returns 0 without clearing anything.
            If _AlreViaSystem.inDesignMode Then Return 0

            Return ClearFifoAnyCpu( _
                CType(fifoNumber, Short), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
        End Function

        ''' <summary>
        ''' <para>
        ''' Fetches string contents of data field dataNumber into the string variable pcArray. Returns 0 if no
        ''' error, otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetDataString32(ByRef pcArray, count, dataNumber, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_83.htm">
        ''' German driver documentation online: <c>GetDataString32(ByRef pcArray, count, dataNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' Out,String: <para>Destination string variable.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Counts the number of words (not characters!).</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the data field.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetDataString(ByRef pcArray As String, _
                                      ByVal count As Integer, _
                                      ByVal dataNumber As Integer, _
                                      ByRef errorNumber As Int32) As Short
            ' Design mode returns 0 and leaves pcArray as it was.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' pcArray is ByRef in the wrapper too, so text the native side writes comes back to
            ' the caller. With VBByRefStr the native side gets a buffer as long as the string's
            ' current length, so the caller must pre-size pcArray before calling. count counts
            ' words, not characters.
            Return GetDataStringAnyCpu(pcArray, count, dataNumber, CType(_AlreViaSystem.DeviceNumber, Short), errorNumber)
        End Function

        ''' <summary>
        ''' <para>
        ''' Writes the full string content of the string variable pcArray into the data field, given by dataNumber.
        ''' Return 0 if no error occurs, negative otherwise.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetDataString32(pcArray, dataNumber, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_84.htm">
        ''' German driver documentation online: <c>SetDataString32(pcArray, dataNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_89.htm">
        ''' English driver documentation online: <c>SetDataString32(pcArray, dataNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="pcArray">
        ''' In,String: <para>Source string variable.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the data field.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function SetDataString(ByVal pcArray As String, _
                                      ByVal dataNumber As Integer, _
                                      ByRef errorNumber As Int32) As Short
            ' Design mode returns 0 and sends nothing.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' pcArray is a ByVal copy, so a VBByRefStr write-back from the native side is
            ' discarded. The whole string is sent.
            Return SetDataStringAnyCpu(pcArray, dataNumber, CType(_AlreViaSystem.DeviceNumber, Short), errorNumber)
        End Function

        ''' <summary>
        ''' <para>
        ''' Returns the number of words of the data field dataNumber or 1 if the datafield doesn't contain the
        ''' character Chr(10). Returns 0 if the data field does not exist, negative otherwise.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetDataStringLength32(dataNumber, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_85.htm">
        ''' German driver documentation online: <c>GetDataStringLength32(dataNumber, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the data field.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetDataStringLength(ByVal dataNumber As Integer, _
                                            ByRef errorNumber As Int32) As Integer
            ' Design mode returns 0, the same value the XML summary gives for a data field that
            ' does not exist.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Unlike GetDataString, this call narrows dataNumber to Short, because
            ' e_Get_Data_String_Length takes a 16-bit number.
            Return GetDataStringLengthAnyCpu( _
                CType(dataNumber, Short), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
        End Function

        ''' <summary>
        ''' <para>
        ''' The count of elements defined data field of the AlreVia system, indicated by dataNumber and beginning within startIndex are saved
        ''' in an ASCII file defined by fileName. Returns 0 if no error occurs otherwise negative.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetDataToFile32(ByRef fileName, dataNumber, startIndex, count, mode, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_86.htm">
        ''' German driver documentation online: <c>GetDataToFile32(ByRef fileName, dataNumber, startIndex, count, mode, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_90.htm">
        ''' English driver documentation online: <c>GetDataToFile32(ByRef fileName, dataNumber, startIndex, count, mode, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="fileName">
        ''' In,String: <para>Name of the file.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the data field.</para>
        ''' </param>
        ''' <param name="startIndex">
        ''' In,Integer: <para>Start index of AlreVia data field.</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>Number of items to copy.</para>
        ''' </param>
        ''' <param name="mode">
        ''' In,FileMode: <para>FileMode.Create or FileMode.Truncate (overwrite mode), FileMode.Append (append mode).</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetDataToFile(ByVal fileName As String, _
                                      ByVal dataNumber As Integer, _
                                      ByVal startIndex As Integer, _
                                      ByVal count As Integer, _
                                      ByVal mode As FileMode, _
                                      ByRef errorNumber As Int32) As Short
            ' Design mode returns 0 and writes no file.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' The FileMode is converted before the native call, so an unsupported mode throws
            ' NotSupportedException and nothing reaches the device. In design mode the check is
            ' never reached.
            Return GetDataToFileAnyCpu( _
                fileName, _
                CType(dataNumber, Short), _
                startIndex, _
                count, _
                FileModeToAlreViaFileMode(mode), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
        End Function

        ''' <summary>
        ''' <para>
        ''' Reads in a data field created by a call of CreateData or CreateGlobalData, indicated by
        ''' dataNumber, beginning with index startIndex, from the file fileName.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>File2Data(ByRef fileName, dataType, dataNumber, startIndex, deviceNumber)</c></para>
        ''' <seealso href="m2441_40.htm">
        ''' German driver documentation online: <c>File2Data(ByRef fileName, dataType, dataNumber, startIndex, deviceNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_44.htm">
        ''' English driver documentation online: <c>File2Data(ByRef fileName, dataType, dataNumber, startIndex, deviceNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="fileName">
        ''' In,String: <para>Name of the file to read in.</para>
        ''' </param>
        ''' <param name="dataType">
        ''' In,TypeCode: <para>Type of data to be read in.</para>
        ''' </param>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the data field.</para>
        ''' </param>
        ''' <param name="startIndex">
        ''' In,Integer: <para>Start index of the data field.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function SetDataFromFile(ByVal fileName As String, _
                                        ByVal dataType As TypeCode, _
                                        ByVal dataNumber As Integer, _
                                        ByVal startIndex As Integer, _
                                        ByRef errorNumber As Int32) As Int32
            ' Design mode returns 0 and leaves errorNumber untouched.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' File2Data has no errorNumber parameter. Its return value is the only status, so it
            ' is stored into errorNumber and also returned. Unlike the other wrappers, this one
            ' always overwrites errorNumber outside design mode.
            errorNumber = SetDataFromFileAnyCpu( _
                fileName, _
                CType(TypeCodeToAlreViaSystemType(dataType), Short), _
                CType(dataNumber, Short), _
                startIndex, _
                CType(_AlreViaSystem.DeviceNumber, Short) _
            )
            ' The same value goes back both through errorNumber and as the function result.
            Return errorNumber
        End Function

        ''' <summary>
        ''' <para>
        ''' Copies count integers starting at the effective address via Dual-Port-RAM into the PC array pcArray.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetMemoryDSP32(address, count, pcArray, deviceNumber, ref errorNumber)</c></para>
        ''' <seealso href="m2441_96.htm">
        ''' German driver documentation online: <c>GetMemoryDSP32(address, count, pcArray, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' <seealso href="m2441_97.htm">
        ''' English driver documentation online: <c>GetMemoryDSP32(address, count, pcArray, deviceNumber, ref errorNumber)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="address">
        ''' In,Integer: <para>effective start address of the DSP memory (see "user manual",
        ''' page 3-12).</para>
        ''' </param>
        ''' <param name="count">
        ''' In,Integer: <para>number of 32-bit-integers to be returned.</para>
        ''' </param>
        ''' <param name="pcArray">
        ''' Out,Integer(): <para>Destionation array of the values.</para>
        ''' </param>
        ''' <param name="pcArrayIndex">
        ''' In,Integer: <para>Start index of the array.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetMemoryDSP(ByVal address As Integer, _
                                     ByVal count As Integer, _
                                     ByVal pcArray() As Integer, _
                                     ByVal pcArrayIndex As Integer, _
                                     ByRef errorNumber As Int32) As Short
            ' Design mode returns before pinning.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while e_Get_Memory_dsp writes count 32-bit values.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' Each value is a 4-byte Integer, so pcArrayIndex 2 gives base + 8. address is a
            ' device-side address and is passed through unchanged; it plays no part in this
            ' offset.
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64() + 4 * (pcArrayIndex))
            Dim ret As Short = GetMemoryDSPAnyCpu( _
                address, _
                count, _
                mainPtr, _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            ' Released only after the native call has returned.
            pinnedArray.Free()
            Return ret
        End Function

        ''' <summary>
        ''' <para>
        ''' Get type of data field given by dataNumber.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetDataType32(dataNumber, nadr, ref errorcode)</c></para>
        ''' <seealso href="m2441_36.htm">
        ''' German driver documentation online: <c>GetDataType32(dataNumber, nadr, ref errorcode)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="dataNumber">
        ''' In,Integer: <para>Number of the data field.</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetDataType(ByVal dataNumber As Integer, _
                                    ByRef errorNumber As Int32) As DataTypes.AlreViaType
            ' Design mode returns the AlreViaType value 0, whether or not the enum names it.
            If _AlreViaSystem.inDesignMode Then Return CType(0, DataTypes.AlreViaType)

            ' The device number goes into the native nadr position, the second argument of
            ' e_GetDataTyp.
            Dim retval As Short = GetDataTypeAnyCpu( _
                CType(dataNumber, Short), _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                errorNumber _
            )
            ' CType to an enum does not validate, so a native result with no named AlreViaType
            ' member passes through as a raw number.
            Return CType(retval, DataTypes.AlreViaType)
        End Function

        ''' <summary>
        ''' <para>
        ''' It determines the language for the error message output, see AlreVia.pas.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>SetLanguage32(language)</c></para>
        ''' <seealso href="m2441_31.htm">
        ''' German driver documentation online: <c>SetLanguage32(language)</c>
        ''' </seealso>
        ''' <seealso href="m2441_35.htm">
        ''' English driver documentation online: <c>SetLanguage32(language)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="language">
        ''' In,Integer: <para>Selects language from alrevia.h header file. Currently
        ''' only ADL_DEFAULT (=0) is supported. It selects standard english language.</para>
        ''' </param>
        Friend Shared Sub SetLanguage(ByVal language As Integer)
            ' Shared, so it binds the handlers itself before forwarding language.
            InitIfNecessary()

            ' The native function returns nothing, so the wrapper cannot report failure.
            SetLanguageAnyCpu(language)
        End Sub

        ''' <summary>
        ''' <para>
        ''' This function creates a debug log file. All ADLink function calls from the beginning of the execution
        ''' of an AlreVia LightWork application are logged. The file is created at the "APPDATA" path. This is
        ''' normally "C:\ProgramData" in Windows 7 and "C:\Documents and Settings\&lt;user&gt;\Application Data"
        ''' for Windows XP. So a possible path could look like follows: "C:\ProgramData\AlreVia\driver.log".
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>DebugModeOn32(ByRef path, maxSize)</c></para>
        ''' <seealso href="m2441_154.htm">
        ''' German driver documentation online: <c>DebugModeOn32(ByRef path, maxSize)</c>
        ''' </seealso>
        ''' <seealso href="m2441_162.htm">
        ''' English driver documentation online: <c>DebugModeOn32(ByRef path, maxSize)</c>
        ''' </seealso>
        ''' </summary>
        ''' <param name="path">
        ''' In,String: <para>Path passed to the native function.</para>
        ''' </param>
        ''' <param name="maxSize">
        ''' In,Integer: <para>Maximum size passed to the native function.</para>
        ''' </param>
        Friend Shared Function DebugModeOn(ByVal path As String, ByVal maxSize As Integer) As Integer
            InitIfNecessary()

            ' path is a ByVal copy passed into a VBByRefStr slot; a write-back does not reach the
            ' caller. Callable without an instance, so it initializes the handlers itself.
            Return DebugModeOnAnyCpu(path, maxSize)
        End Function

        ''' <summary>
        ''' <para>
        ''' This function turns off the debug mode. The debug Log file is closed if debug mode is still active.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>DebugModeOff32()</c></para>
        ''' <seealso href="m2441_155.htm">
        ''' German driver documentation online: <c>DebugModeOff32()</c>
        ''' </seealso>
        ''' <seealso href="m2441_163.htm">
        ''' English driver documentation online: <c>DebugModeOff32()</c>
        ''' </seealso>
        ''' </summary>
        Friend Shared Sub DebugModeOff()
            ' Shared, so it binds the handlers itself. The native function takes and returns
            ' nothing.
            InitIfNecessary()

            DebugModeOffAnyCpu()
        End Sub

        ''' <summary>
        ''' <para>
        ''' This function is most effective in AlreVia LightWork shared library (AlreVia32.dll/AlreVia64.dll). Each AlreVia
        ''' Driver-Class (AlreVia.vb/AlreVia.dll) calls it during initialization. The current driver class increases the
        ''' reference counter by the output values. As long as the reference count is greater than zero, a current driver
        ''' class has a valid connection to a running AlreVia shared library. If you have created your own inherited AlreVia
        ''' driver class you only need to call this function once after initialization for your object.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetReferenceCount32()</c></para>
        ''' <seealso href="m2441_153.htm">
        ''' German driver documentation online: <c>GetReferenceCount32()</c>
        ''' </seealso>
        ''' <seealso href="m2441_161.htm">
        ''' English driver documentation online: <c>GetReferenceCount32()</c>
        ''' </seealso>
        ''' </summary>
        ''' <returns>
        ''' <para>Returns the reference count of the AlreVia shared library.</para>
        ''' </returns>
        Friend Shared Function GetReferenceCount() As Integer
            ' Shared, so it binds the handlers itself. The count comes from the library, not from
            ' this class.
            InitIfNecessary()

            ' The value reflects the library's own reference counter at the time of the call.
            Return GetReferenceCountAnyCpu()
        End Function

        ''' <summary>
        ''' <para>
        ''' Return the device id dynamically generated by the AlreVia shared library (AlreVia32.dll/AlreVia64.dll) for current connection.
        ''' By the way most simple device action functions set the DeviceNo parameter internally using this device id, if it is set
        ''' equal of less then zero. Device action functions are all main e_* functions except the exception functions below.
        ''' </para>
        ''' <para>Associated native AlreVia method:</para>
        ''' <para><c>GetDevId32(deviceNumber, ref pcArray, ref errorNumber)</c></para>
        ''' </summary>
        ''' <param name="pcArray">
        ''' Out,Integer: <para>Array to hold the the device ids in it's varying elements.
        ''' The array should be initialized with a size of 4 and a default value of -1 (minus one).</para>
        ''' </param>
        ''' <param name="errorNumber">Out,Int32: Error code.</param>
        Friend Function GetDevId(ByVal pcArray() As Integer, _
                                     ByRef errorNumber As Int32) As Integer
            ' Design mode returns 0 and leaves pcArray unchanged.
            If _AlreViaSystem.inDesignMode Then Return 0

            ' Pinned while e_get_dev_id writes into the array. The native side receives no length,
            ' so the array must already be as large as the XML summary asks.
            Dim pinnedArray As GCHandle = GCHandle.Alloc( _
                pcArray, _
                GCHandleType.Pinned _
            )
            ' No offset is added, so writing always starts at pcArray(0).
            Dim mainPtr As IntPtr = New IntPtr(pinnedArray.AddrOfPinnedObject().ToInt64())
            ' The device number comes first here, before the array pointer, matching e_get_dev_id.
            Dim ret As Short = GetDevIdAnyCpu( _
                CType(_AlreViaSystem.DeviceNumber, Short), _
                mainPtr, _
                errorNumber _
            )
            ' Released after the call. The Short result is widened to Integer on return.
            pinnedArray.Free()

            Return ret
        End Function
#Region "Private SyncCalls"
        ''' <summary>
        ''' Fills every shared *AnyCpu delegate field exactly once per process. All native calls go
        ''' through these fields, never through the Declare-style functions directly, so this choice
        ''' of 32- or 64-bit entry points decides which library a call reaches. A process cannot
        ''' change its bitness while running, so binding once and never rebinding is enough.
        ''' </summary>
        Private Shared Sub InitIfNecessary()
            ' After the first call this returns at once. Later calls from the constructor or from
            ' the Shared wrappers cost only this flag test.
            If _Initialized Then Return
            ' IntPtr.Size is 4 only in a 32-bit process, so that case binds every handler to the
            ' alrevia32.dll declarations. Any other size takes the Else branch and binds to
            ' alrevia64.dll. P/Invoke loads a library the first time one of its entry points is
            ' called, and only one set is ever bound here, so a running process only ever asks for
            ' the library that matches its own bitness. The other file may be missing from disk
            ' without harm.
            If IntPtr.Size = 4 Then
                ' Each handler field assigned in this branch must also be assigned in the Else
                ' branch below, and the reverse. A field missing from one branch stays Nothing,
                ' and its wrapper then throws NullReferenceException only under that bitness. That
                ' failure is easy to miss when testing only on one platform.
                TestVersionAnyCpu = New TestVersionHandler(AddressOf TestVersion32)
                BootAnyCpu = New BootHandler(AddressOf Boot32)
                GetFreeMemoryAnyCpu = New GetFreeMemoryHandler(AddressOf GetFreeMemory32)
                GetFreeMemoryAllAnyCpu = New GetFreeMemoryAllHandler(AddressOf GetFreeMemoryAll32)
                GetWorkloadAnyCpu = New GetWorkloadHandler(AddressOf GetWorkload32)
                GetProcessorInfoAnyCpu = New GetProcessorInfoHandler(AddressOf GetProcessorInfo32)
                SetParAnyCpu = New SetParHandler(AddressOf SetPar32)
                SetFParAnyCpu = New SetFParHandler(AddressOf SetFPar32)
                SetFParDoubleAnyCpu = New SetFParDoubleHandler(AddressOf SetFParDouble32)
                GetParAnyCpu = New GetParHandler(AddressOf GetPar32)
                GetFParAnyCpu = New GetFParHandler(AddressOf GetFPar32)
                GetFParDoubleAnyCpu = New GetFParDoubleHandler(AddressOf GetFParDouble32)
                GetParAllAnyCpu = New GetParAllHandler(AddressOf GetParAll32)
                GetFParAllAnyCpu = New GetFParAllHandler(AddressOf GetFParAll32)
                GetFParAllDoubleAnyCpu = New GetFParAllDoubleHandler(AddressOf GetFParAllDouble32)
                GetKnownDevicenoAnyCpu = New GetKnownDevicenoHandler(AddressOf GetKnownDeviceno32)
                GetErrorTextAnyCpu = New GetErrorTextHandler(AddressOf GetErrorText32)
                LoadProcessAnyCpu = New LoadProcessHandler(AddressOf LoadProcess32)
                StartProcessAnyCpu = New StartProcessHandler(AddressOf StartProcess32)
                StopProcessAnyCpu = New StopProcessHandler(AddressOf StopProcess32)
                ClearProcessAnyCpu = New ClearProcessHandler(AddressOf ClearProcess32)
                GetDataLengthAnyCpu = New GetDataLengthHandler(AddressOf GetDataLength32)
                IsDataFifoAnyCpu = New IsDataFifoHandler(AddressOf IsDataFifo32)
                CreateDataAnyCpu = New CreateDataHandler(AddressOf CreateData32)
                GetDataAnyCpu = New GetDataHandler(AddressOf GetData32)
                SetDataAnyCpu = New SetDataHandler(AddressOf SetData32)
                GetFifoAnyCpu = New GetFifoHandler(AddressOf GetFifo32)
                SetFifoAnyCpu = New SetFifoHandler(AddressOf SetFifo32)
                GetFifoCountAnyCpu = New GetFifoCountHandler(AddressOf GetFifoCount32)
                GetFifoEmptyAnyCpu = New GetFifoEmptyHandler(AddressOf GetFifoEmpty32)
                ClearFifoAnyCpu = New ClearFifoHandler(AddressOf ClearFifo32)
                GetDataStringAnyCpu = New GetDataStringHandler(AddressOf GetDataString32)
                SetDataStringAnyCpu = New SetDataStringHandler(AddressOf SetDataString32)
                GetDataStringLengthAnyCpu = New GetDataStringLengthHandler(AddressOf GetDataStringLength32)
                GetDataToFileAnyCpu = New GetDataToFileHandler(AddressOf GetDataToFile32)
                SetDataFromFileAnyCpu = New SetDataFromFileHandler(AddressOf SetDataFromFile32)
                GetMemoryDSPAnyCpu = New GetMemoryDSPHandler(AddressOf GetMemoryDSP32)
                GetConnectionTypeAnyCpu = New GetConnectionTypeHandler(AddressOf GetConnectionType32)
                GetDataTypeAnyCpu = New GetDataTypeHandler(AddressOf GetDataType32)
                SetLanguageAnyCpu = New SetLanguageHandler(AddressOf SetLanguage32)
                DebugModeOnAnyCpu = New DebugModeOnHandler(AddressOf DebugModeOn32)
                DebugModeOffAnyCpu = New DebugModeOffHandler(AddressOf DebugModeOff32)
                GetReferenceCountAnyCpu = New GetReferenceCountHandler(AddressOf GetReferenceCount32)
                GetDevIdAnyCpu = New GetDevIdHandler(AddressOf GetDevId32)
            Else
                ' The 64-bit list mirrors the 32-bit list line for line. When adding a native
                ' function, add a 32 and a 64 declaration, a delegate, a field and a line in both
                ' branches. Otherwise the wrapper works on one platform only.
                TestVersionAnyCpu = New TestVersionHandler(AddressOf TestVersion64)
                BootAnyCpu = New BootHandler(AddressOf Boot64)
                GetFreeMemoryAnyCpu = New GetFreeMemoryHandler(AddressOf GetFreeMemory64)
                GetFreeMemoryAllAnyCpu = New GetFreeMemoryAllHandler(AddressOf GetFreeMemoryAll64)
                GetWorkloadAnyCpu = New GetWorkloadHandler(AddressOf GetWorkload64)
                GetProcessorInfoAnyCpu = New GetProcessorInfoHandler(AddressOf GetProcessorInfo64)
                SetParAnyCpu = New SetParHandler(AddressOf SetPar64)
                SetFParAnyCpu = New SetFParHandler(AddressOf SetFPar64)
                SetFParDoubleAnyCpu = New SetFParDoubleHandler(AddressOf SetFParDouble64)
                GetParAnyCpu = New GetParHandler(AddressOf GetPar64)
                GetFParAnyCpu = New GetFParHandler(AddressOf GetFPar64)
                GetFParDoubleAnyCpu = New GetFParDoubleHandler(AddressOf GetFParDouble64)
                GetParAllAnyCpu = New GetParAllHandler(AddressOf GetParAll64)
                GetFParAllAnyCpu = New GetFParAllHandler(AddressOf GetFParAll64)
                GetFParAllDoubleAnyCpu = New GetFParAllDoubleHandler(AddressOf GetFParAllDouble64)
                GetKnownDevicenoAnyCpu = New GetKnownDevicenoHandler(AddressOf GetKnownDeviceno64)
                GetErrorTextAnyCpu = New GetErrorTextHandler(AddressOf GetErrorText64)
                LoadProcessAnyCpu = New LoadProcessHandler(AddressOf LoadProcess64)
                StartProcessAnyCpu = New StartProcessHandler(AddressOf StartProcess64)
                StopProcessAnyCpu = New StopProcessHandler(AddressOf StopProcess64)
                ClearProcessAnyCpu = New ClearProcessHandler(AddressOf ClearProcess64)
                GetDataLengthAnyCpu = New GetDataLengthHandler(AddressOf GetDataLength64)
                IsDataFifoAnyCpu = New IsDataFifoHandler(AddressOf IsDataFifo64)
                CreateDataAnyCpu = New CreateDataHandler(AddressOf CreateData64)
                GetDataAnyCpu = New GetDataHandler(AddressOf GetData64)
                SetDataAnyCpu = New SetDataHandler(AddressOf SetData64)
                GetFifoAnyCpu = New GetFifoHandler(AddressOf GetFifo64)
                SetFifoAnyCpu = New SetFifoHandler(AddressOf SetFifo64)
                GetFifoCountAnyCpu = New GetFifoCountHandler(AddressOf GetFifoCount64)
                GetFifoEmptyAnyCpu = New GetFifoEmptyHandler(AddressOf GetFifoEmpty64)
                ClearFifoAnyCpu = New ClearFifoHandler(AddressOf ClearFifo64)
                GetDataStringAnyCpu = New GetDataStringHandler(AddressOf GetDataString64)
                SetDataStringAnyCpu = New SetDataStringHandler(AddressOf SetDataString64)
                GetDataStringLengthAnyCpu = New GetDataStringLengthHandler(AddressOf GetDataStringLength64)
                GetDataToFileAnyCpu = New GetDataToFileHandler(AddressOf GetDataToFile64)
                SetDataFromFileAnyCpu = New SetDataFromFileHandler(AddressOf SetDataFromFile64)
                GetMemoryDSPAnyCpu = New GetMemoryDSPHandler(AddressOf GetMemoryDSP64)
                GetConnectionTypeAnyCpu = New GetConnectionTypeHandler(AddressOf GetConnectionType64)
                GetDataTypeAnyCpu = New GetDataTypeHandler(AddressOf GetDataType64)
                SetLanguageAnyCpu = New SetLanguageHandler(AddressOf SetLanguage64)
                DebugModeOnAnyCpu = New DebugModeOnHandler(AddressOf DebugModeOn64)
                DebugModeOffAnyCpu = New DebugModeOffHandler(AddressOf DebugModeOff64)
                GetReferenceCountAnyCpu = New GetReferenceCountHandler(AddressOf GetReferenceCount64)
                GetDevIdAnyCpu = New GetDevIdHandler(AddressOf GetDevId64)
            End If
            ' Set only once every handler is bound, so no caller finds the flag set and a handler
            ' still Nothing.
            _Initialized = True
        End Sub

        ''' <summary>
        ''' Maps the subset of System.IO.FileMode that e_SaveFast supports to its mode number:
        ''' Append gives 1, Create and Truncate give 0. Open, OpenOrCreate and CreateNew throw
        ''' rather than silently picking a mode.
        ''' </summary>
        Private Shared Function FileModeToAlreViaFileMode(ByVal mode As FileMode) As Short
            Select Case mode
                Case FileMode.Append
                    Return 1
                Case FileMode.Create, FileMode.Truncate
                    Return 0
                Case Else
                    ' Thrown from GetDataToFile before any native call.
                    Throw New NotSupportedException("Only FileMode.Create, FileMode.Append and FileMode.Truncate are supported.")
            End Select
        End Function

#End Region
#Region "Private close"
        ''' <summary>
        ''' The native data functions identify element types by these numbers, the same ones listed
        ''' in the XML summaries of the GetData, SetData, GetFifo and SetFifo wrappers. The values
        ''' are fixed by the library, not chosen here, so they must not be renumbered.
        ''' </summary>
        Private Enum AlreViaSystemType
            Int8 = 10
            Int16 = 1
            Int32 = 2
            [Single] = 5
            [Double] = 6
            Int64 = 7
        End Enum
        ''' <summary>
        ''' Translates a .NET TypeCode into the native element type number. Only the six codes below
        ''' are accepted; anything else throws NotSupportedException. Byte maps to Int8, so an
        ''' unsigned managed byte array is paired with the 8-bit native type.
        ''' </summary>
        Private Shared Function TypeCodeToAlreViaSystemType(ByVal typeCode As TypeCode) As AlreViaSystemType
            Select Case typeCode
                Case TypeCode.Byte
                    Return AlreViaSystemType.Int8
                Case TypeCode.Int16
                    Return AlreViaSystemType.Int16
                Case TypeCode.Int32
                    Return AlreViaSystemType.Int32
                Case TypeCode.Int64
                    Return AlreViaSystemType.Int64
                Case TypeCode.Single
                    Return AlreViaSystemType.Single
                Case TypeCode.Double
                    Return AlreViaSystemType.Double
                Case Else
                    ' The message names the rejected TypeCode, for example "The TypeCode Char is
                    ' not supported."
                    Throw New NotSupportedException("The TypeCode " & CType(typeCode, [Enum]).ToString() & " is not supported.")
            End Select
        End Function

#End Region
#Region "delegates"
        ''' <summary>
        ''' Each delegate below is the single managed signature that both the 32- and the 64-bit
        ''' declaration must fit. AddressOf only compiles against a delegate when parameter and
        ''' return types are compatible, so the two DllImport declarations of a pair must keep
        ''' identical parameter types, ByRef/ByVal modes and order. Parameter names play no part in
        ''' marshaling.
        ''' </summary>
        Private Delegate Function GetReferenceCountHandler() _
                    As Integer
        Private Delegate Function GetDevIdHandler( _
            ByVal deviceNumber As Short, _
            ByVal pcArray As IntPtr, _
            ByRef errorNumber As Int32 _
        ) As Short
        Private Delegate Function TestVersionHandler(ByVal deviceNumber As Short, _
                    ByVal msg As Short, ByRef errorNumber As Int32) _
                    As Short
        ''' <summary>
        ''' btlFileName is ByRef to match the VBByRefStr declarations. Like every string handler
        ''' here, it copies the buffer back into whatever variable the wrapper passes.
        ''' </summary>
        Private Delegate Function BootHandler(ByRef btlFileName As String, _
                    ByVal deviceNumber As Short, ByVal boardSize As Integer, _
                    ByVal alrevia32DllMessage As Short, _
                    ByRef errorNumber As Int32) As Integer
        Private Delegate Sub SetLanguageHandler(ByVal language As Integer)
        ''' <summary>
        ''' path is ByRef here because the native declarations mark it VBByRefStr. The wrapper
        ''' passes its own ByVal copy, so nothing written back reaches the caller.
        ''' </summary>
        Private Delegate Function DebugModeOnHandler(ByRef path As String, ByVal maxSize As Integer) As Integer
        Private Delegate Sub DebugModeOffHandler()
        Private Delegate Function GetConnectionTypeHandler(ByVal DeviceNo As Short) As Integer
        Private Delegate Function ClearFifoHandler(ByVal fifoNumber As Short, _
                    ByVal DeviceNo As Short, ByRef errorNumber As Int32) As Short
        Private Delegate Function ClearProcessHandler(ByVal processNumber As Short, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Short
        Private Delegate Function CreateDataHandler(ByVal dataNumber As Short, _
                    ByVal dataOrFifo As Short, ByVal size As Integer, _
                    ByVal location As Short, ByVal dataType As Short, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Integer
        Private Delegate Function GetDataHandler(ByVal pcArray As IntPtr, _
                    ByVal dataType As Short, ByVal dataNumber As Short, _
                    ByVal start As Integer, ByVal count As Integer, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Short
        Private Delegate Function GetDataLengthHandler(ByVal dataNumber As Short, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Integer
        ''' <summary>
        ''' dataNumber is Integer here but Short in most other handlers, because e_Get_Data_String
        ''' and e_Set_Data_String take a 32-bit data number.
        ''' </summary>
        Private Delegate Function GetDataStringHandler(ByRef pcArray As String, _
                    ByVal count As Integer, ByVal dataNumber As Integer, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Short
        Private Delegate Function GetDataStringLengthHandler(ByVal dataNumber As Short, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Integer
        Private Delegate Function GetDataToFileHandler(ByRef fileName As String, _
                    ByVal dataNumber As Short, ByVal startIndex As Integer, _
                    ByVal count As Integer, ByVal mode As Short, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Short
        Private Delegate Function GetDataTypeHandler(ByVal datanr As Short, _
                    ByVal nadr As Short, ByRef errorcode As Int32) As Short
        ''' <summary>
        ''' getText is the only string handler whose ByRef result is carried through to the caller
        ''' of the wrapper, together with GetDataStringHandler.
        ''' </summary>
        Private Delegate Function GetErrorTextHandler(ByVal errorCode As Integer, _
                    ByRef getText As String, ByVal maxStringLength As Integer) As Integer
        Private Delegate Function GetFParAllDoubleHandler(ByVal startParameter As Short, _
                    ByVal count As Short, ByVal pcArray As IntPtr, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Short
        Private Delegate Function GetFParAllHandler(ByVal startParameter As Short, _
                    ByVal count As Short, ByVal pcArray As IntPtr, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Short
        Private Delegate Function GetFParDoubleHandler(ByVal parameterNumber As Short, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Double
        Private Delegate Function GetFParHandler(ByVal parameterNumber As Short, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Single
        Private Delegate Function GetFifoCountHandler(ByVal fifoNumber As Short, _
                    ByVal DeviceNo As Short, ByRef errorNumber As Int32) As Integer
        Private Delegate Function GetFifoEmptyHandler(ByVal fifoNumber As Short, _
                    ByVal DeviceNo As Short, ByRef errorNumber As Int32) As Integer
        Private Delegate Function GetFifoHandler(ByVal pcArray As IntPtr, _
                    ByVal dataType As Short, ByVal dataNumber As Short, _
                    ByVal count As Integer, ByVal deviceNumber As Short, _
                    ByRef errorNumber As Int32) As Short
        Private Delegate Function GetFreeMemoryAllHandler(ByVal memoryType As Short, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Integer
        Private Delegate Function GetFreeMemoryHandler(ByVal deviceNumber As Short, _
                    ByRef errorNumber As Int32) As Integer
        Private Delegate Function GetKnownDevicenoHandler(ByVal deviceNumbers As IntPtr, _
                    ByRef anzahl As Integer) As Short
        Private Delegate Function GetMemoryDSPHandler(ByVal address As Integer, _
                    ByVal count As Integer, ByVal pcArray As IntPtr, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Short
        Private Delegate Function GetParAllHandler(ByVal startParameter As Short, _
                    ByVal count As Short, ByVal pcArray As IntPtr, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Short
        Private Delegate Function GetParHandler(ByVal parameterNumber As Short, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Integer
        ''' <summary>
        ''' The Boolean return and the three ByRef Integers mirror e_Alrevia_Test_Transputer. Callers
        ''' in this file only read the ByRef outputs and errorcode.
        ''' </summary>
        Private Delegate Function GetProcessorInfoHandler(ByRef processor As Integer, _
                    ByRef card_type As Integer, ByRef version As Integer, _
                    ByVal deviceNumber As Short, ByRef errorcode As Int32) As Boolean
        Private Delegate Function GetWorkloadHandler(ByVal priority As Short, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Short
        Private Delegate Function IsDataFifoHandler(ByVal dataNumber As Short, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Integer
        Private Delegate Function LoadProcessHandler(ByRef fileName As String, _
                    ByVal deviceNumber As Short, ByVal message As Short, _
                    ByRef errorNumber As Int32) As Short
        ''' <summary>
        ''' This handler has no errorNumber parameter. The native result comes back only as the
        ''' return value, which SetDataFromFile copies into errorNumber.
        ''' </summary>
        Private Delegate Function SetDataFromFileHandler(ByRef fileName As String, _
                    ByVal dataType As Short, ByVal dataNumber As Short, _
                    ByVal startIndex As Integer, ByVal deviceNumber As Short) As Short
        Private Delegate Function SetDataHandler(ByVal pcArray As IntPtr, _
                    ByVal dataType As Short, ByVal dataNumber As Short, _
                    ByVal start As Integer, ByVal count As Integer, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Short
        ''' <summary>
        ''' Same 32-bit dataNumber as GetDataStringHandler. pcArray is ByRef only because VBByRefStr
        ''' requires it.
        ''' </summary>
        Private Delegate Function SetDataStringHandler(ByRef pcArray As String, _
                    ByVal dataNumber As Integer, ByVal deviceNumber As Short, _
                    ByRef errorNumber As Int32) As Short
        Private Delegate Function SetFParDoubleHandler(ByVal parameterNumber As Short, _
                    ByVal value As Double, ByVal deviceNumber As Short, _
                    ByRef errorNumber As Int32) As Short
        Private Delegate Function SetFParHandler(ByVal parameterNumber As Short, _
                    ByVal value As Single, ByVal deviceNumber As Short, _
                    ByRef errorNumber As Int32) As Short
        Private Delegate Function SetFifoHandler(ByVal pcArray As IntPtr, _
                    ByVal dataType As Short, ByVal dataNumber As Short, _
                    ByVal count As Integer, ByVal deviceNumber As Short, _
                    ByRef errorNumber As Int32) As Short
        Private Delegate Function SetParHandler(ByVal parameterNumber As Short, _
                    ByVal value As Integer, ByVal deviceNumber As Short, _
                    ByRef errorNumber As Int32) As Short
        Private Delegate Function StartProcessHandler(ByVal processNumber As Short, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Short
        Private Delegate Function StopProcessHandler(ByVal processNumber As Short, _
                    ByVal deviceNumber As Short, ByRef errorNumber As Int32) As Short
#End Region
    End Class

End Namespace
