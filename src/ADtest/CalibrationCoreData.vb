' Keeps a serial number, an integer array of calibration values and a system type. Export writes
' the object to a binary file, and Import reads it back. Import passes every type name in the
' stream through a nested binder that resolves only four types. DataValid and ValidationMessage
' are NonSerialized, so after Import they hold False and Nothing. ValidateData must run to fill
' them by comparing the stored values with a connected system.
Option Explicit On
Option Strict On
Imports System
Imports System.Globalization
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Namespace ADtest
<System.Serializable()> _
Public Class CalibrationCoreData
  ''' <summary>
  ''' Expected element counts of Data per system type, compared in ValidateData: a GoldII file needs
  ''' 72 values, an XA20RevA file 60.
  ''' </summary>
  Private Enum CalibrationDataLength
    GoldII = 72
    XA20RevA = 60
  End Enum
  Private _serialNumber As String
  Private _data() As Integer
  Private _alreviaSystemType As AlreViaSystemType
  <NonSerialized()> Private _dataValid As Boolean
  <NonSerialized()> Private _validationMessage As String

  ''' <summary>
  ''' A fresh instance has no data, an empty serial number and type Unbekannt, and counts as not
  ''' valid.
  ''' </summary>
  Public Sub New()
    AlreViaSystemType = AlreViaSystemType.Unbekannt
    Data = Nothing
    SerialNumber = ""
    DataValid = False
  End Sub

  Public Property SerialNumber() As String
    Get
      Return _serialNumber
    End Get
    Set(value As String)
      _serialNumber = value
    End Set
  End Property

  Public Property Data() As Integer()
    Get
      Return _data
    End Get
    Set(value As Integer())
      _data = value
    End Set
  End Property

  Public Property DataValid() As Boolean
    Get
      Return _dataValid
    End Get
    Private Set(value As Boolean)
      _dataValid = value
    End Set
  End Property

  Public Property ValidationMessage() As String
    Get
      Return _validationMessage
    End Get
    Private Set(value As String)
      _validationMessage = value
    End Set
  End Property

  Public Property AlreViaSystemType() As AlreViaSystemType
    Get
      Return _alreviaSystemType
    End Get
    Set(value As AlreViaSystemType)
      _alreviaSystemType = value
    End Set
  End Property

  Public Shared Sub Export(fileName As String, objectToExport As CalibrationCoreData)
    'Serialisieren in File
    Dim serializer As IFormatter = New BinaryFormatter()
    ' FileMode.Create replaces an existing file, and FileShare.None keeps other handles off the
    ' file while it is written.
    Using stream As Stream = New FileStream(fileName, FileMode.Create, FileAccess.Write, FileShare.None)
      serializer.Serialize(stream, objectToExport)
      stream.Close()
    End Using
  End Sub

  Public Shared Function Import(fileName As String) As CalibrationCoreData
    Dim deserializer As IFormatter = New BinaryFormatter()
    ' The binder has to be assigned before Deserialize so that every type named in the stream is
    ' resolved through CalibrationBinder.
    deserializer.Binder = New CalibrationBinder()
    Using stream As Stream = New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)
      ' CType throws an InvalidCastException if the root object in the file is not a
      ' CalibrationCoreData.
      Return CType(deserializer.Deserialize(stream), CalibrationCoreData)
    End Using
  End Function

  'Lässt beim Einlesen nur die Typen der Kalibrierdaten zu.
  Private NotInheritable Class CalibrationBinder
    Inherits SerializationBinder

    ''' <summary>
    ''' Only the full type name is compared and the assembly name is ignored. Any name outside the
    ''' four listed types stops deserialization with a SerializationException.
    ''' </summary>
    Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
      Dim allowedTypes() As Type = {GetType(CalibrationCoreData), GetType(AlreViaSystemType), GetType(Integer()), GetType(String)}
      For Each allowedType As Type In allowedTypes
        If allowedType.FullName = typeName Then
          Return allowedType
        End If
      Next
      Throw New SerializationException("Unexpected type in calibration file: " & typeName)
    End Function
  End Class

  ''' <summary>
  ''' Checks run in order: system type, then serial number, then value count. The first failure sets
  ''' DataValid to False, writes one message and returns. When every check passes, ValidationMessage
  ''' is left as it was.
  ''' </summary>
  Public Sub ValidateData(actualAlreViaSystemType As AlreViaSystemType, actualSerialNumber As String)

    DataValid = True
    ' DataValid was just set to True, so the And reduces to the type comparison.
    DataValid = DataValid And actualAlreViaSystemType = AlreViaSystemType
    If Not DataValid Then
      ValidationMessage = String.Format(CultureInfo.CurrentCulture, "Wrong AlreVia-System-Type (actual: {0}, file: {1}).", [Enum].GetName(GetType(AlreViaSystemType), actualAlreViaSystemType), [Enum].GetName(GetType(AlreViaSystemType), AlreViaSystemType))
      Return
    End If

    Select Case AlreViaSystemType
      Case AlreViaSystemType.GoldII
        DataValid = DataValid And SerialNumber = actualSerialNumber
        If Not DataValid Then
          ValidationMessage = String.Format(CultureInfo.CurrentCulture, "Wrong serial number (actual: {0}, file: {1}).", actualSerialNumber, SerialNumber)
          Return
        End If

        ' Example: a GoldII file whose serial number matches but which holds 60 values fails here.
        DataValid = DataValid And Data.Length = CInt(CalibrationDataLength.GoldII)
        If Not DataValid Then
          ValidationMessage = "Wrong number of calibration values."
          Return
        End If

      Case AlreViaSystemType.XA20RevA
        DataValid = DataValid And SerialNumber = actualSerialNumber
        If Not DataValid Then
          ValidationMessage = String.Format(CultureInfo.CurrentCulture, "Wrong serial number (actual: {0}, file: {1}).", actualSerialNumber, SerialNumber)
          Return
        End If

        DataValid = DataValid And Data.Length = CInt(CalibrationDataLength.XA20RevA)
        If Not DataValid Then
          ValidationMessage = "Wrong number of calibration values."
          Return
        End If

      ' Reached only when the file type equals the actual type but is neither GoldII nor XA20RevA,
      ' for example Unbekannt. Such data is never valid and gets an empty message.
      Case Else
        DataValid = False
        ValidationMessage = ""
    End Select

  End Sub
End Class
End Namespace
