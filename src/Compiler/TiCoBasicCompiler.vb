' Holds the target processor, hardware system, compile mode and the include and library
' directories for compiling. The constructor fills fixed defaults and reads both directories from
' the registry.
Imports System
Imports AlreVia.Driver

Namespace Compiler
	Public Class TiCoBasicCompiler

		Private _Processor As TiCoProcessorType
		Public Property Processor() As TiCoProcessorType
			Get
				Return _Processor
			End Get
			Set(ByVal Value As TiCoProcessorType)
				_Processor = Value
			End Set
		End Property


		Private _HardwareSystemType As HardwareSystemType
		Public Property HardwareSystemType() As HardwareSystemType
			Get
				Return _HardwareSystemType
			End Get
			Set(ByVal Value As HardwareSystemType)
				_HardwareSystemType = Value
			End Set
		End Property


		Private _CompileMode As CompileMode
		Public Property CompileMode() As CompileMode
			Get
				Return _CompileMode
			End Get
			Set(ByVal Value As CompileMode)
				_CompileMode = Value
			End Set
		End Property


		Private _IncludeDirectory As String
		Public Property IncludeDirectory() As String
			Get
				Return _IncludeDirectory
			End Get
			Set(ByVal Value As String)
				_IncludeDirectory = Value
			End Set
		End Property

		Private _LibraryDirectory As String
		Public Property LibraryDirectory() As String
			Get
				Return _LibraryDirectory
			End Get
			Set(ByVal Value As String)
				_LibraryDirectory = Value
			End Set
		End Property

		''' <summary>
		''' Registry key under which both default directories are stored, as the values INCLUDE and
		''' LIB.
		''' </summary>
		Const RegistryPath As String = _
"Software\Pelrolin Meßtechnik GmbH\AlreVia\TiCo\Directory"


		''' <summary>
		''' Reads the registry on every access with RegistryRegions.Both, then trims trailing
		''' backslashes. For example, "C:\Inc\" becomes "C:\Inc".
		''' </summary>
		Shared ReadOnly Property DefaultIncludeDirectory() As String
			Get
				Return Tools.GetRegistryValue(RegistryPath, "INCLUDE", Tools.RegistryRegions.Both).TrimEnd("\"c)
			End Get
		End Property

		Shared ReadOnly Property DefaultLibraryDirectory() As String
			Get
				Return Tools.GetRegistryValue(RegistryPath, "LIB", Tools.RegistryRegions.Both).TrimEnd("\"c)
			End Get
		End Property

		''' <summary>
		''' Both directory defaults are read from the registry each time an instance is created.
		''' </summary>
		Sub New()
			Me.Processor = TiCoProcessorType.TiCo1
			Me.HardwareSystemType = HardwareSystemType.AlreViaGoldII
			Me.CompileMode = CompileMode.Binary
			Me.IncludeDirectory = DefaultIncludeDirectory
			Me.LibraryDirectory = DefaultLibraryDirectory
		End Sub

	End Class
End Namespace
