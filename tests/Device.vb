Imports System.Reflection
Imports AlreVia.Driver

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Helpers for tests on the device stand-in (stubs/alrevia): a system booted with a processor, and
''' the driver's extended mode, which tests switch on by reflection behind its pattern check.
''' </summary>
Friend Module Device

    Friend Function Booted(processor As ProcessorType) As AlreViaSystem
        Dim system As New AlreViaSystem(1)
        system.Boot(processor)
        Return system
    End Function

    Friend Sub SetExtendedMode(value As Boolean)
        Dim tools As Type = GetType(AlreViaSystem).Assembly.GetType("AlreVia.Driver.Tools")
        tools.GetField("_UseExtendedValues", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, value)
    End Sub

End Module
