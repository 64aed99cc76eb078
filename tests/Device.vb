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

''' <summary>
''' Reaches members that the program keeps to itself, as a test's own call.
''' </summary>
Friend Module Reflect

    Private Const All As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    Friend Function CallMember(target As Object, name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, All).Invoke(target, args)
    End Function

    ''' <summary>
    ''' A field, or the property that Visual Basic makes of a WithEvents field.
    ''' </summary>
    Friend Function GetMember(target As Object, name As String) As Object
        Dim field = target.GetType().GetField(name, All)
        Return If(field IsNot Nothing, field.GetValue(target), target.GetType().GetProperty(name, All).GetValue(target))
    End Function

    Friend Sub SetMember(target As Object, name As String, value As Object)
        Dim field = target.GetType().GetField(name, All)
        field.SetValue(target, If(field.FieldType.IsEnum, [Enum].ToObject(field.FieldType, value), value))
    End Sub

End Module
