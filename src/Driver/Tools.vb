' Shared helpers for the driver classes: range and enum validators that return an exception, or
' Nothing when the value is accepted, so each caller decides whether to throw; current-culture
' number formatting; mapping of a process file name to a process number; registry reads with a
' current-user then local-machine fallback; and thin wrappers over native debug-mode calls. The
' module flag set by SetExtendedDebugPattern changes how the parameter, data and process checks
' behave, so their results depend on the pattern string passed last. The restricted-mode test
' reads the registry through a path chosen by process bitness.
Option Strict On
Option Explicit On
Imports System.Reflection
Imports System.Globalization
Imports System.ComponentModel
Imports AlreVia.ADtest
Imports AlreVia.Binary
Imports System.IO
Imports Microsoft.Win32

Namespace Driver
    '''<summary>Useful stuff, shared by all AlreVia Access Classes</summary>
    Public Module Tools
        ''' <summary>
        ''' False until SetExtendedDebugPattern accepts a pattern; while True the parameter checks
        ''' pass everything and the data and process checks use wider limits.
        ''' </summary>
        Private _UseExtendedValues As Boolean
        ''' <summary>
        ''' Bit flags, so Both is 3 and is handled by GetRegistryValue as a separate case.
        ''' </summary>
        Public Enum RegistryRegions As Integer
            CurrentUser = 1
            LocalMachine = 2
            'Current user first; if key is not found there, try local machine
            Both = CurrentUser Or LocalMachine
        End Enum
        ''' <summary>
        ''' Lines are separated by vbCr alone, with no line feed.
        ''' </summary>
        Public Const RestrictedModeErrorMessage As String = "This program has no access to AlreVia-systems," & vbCr & _
                                                            "because the AlreVia RESTRICTED MODE is enabled." & vbCr & _
                                                            "For full access to the AlreVia developer software" & vbCr & _
                                                            "please contact the responsible person/company for this" & vbCr & _
                                                            "AlreVia installation or your system administrator."
        ''' <summary>
        ''' IsDefined needs value to be of enumType or its underlying type, otherwise it throws; a
        ''' defined value returns Nothing. Combined flag values that are not themselves members
        ''' count as undefined.
        ''' </summary>
        Friend Function CheckEnum(ByVal enumType As Type, ByVal value As Object, ByVal argumentName As String) As Exception
            If Not [Enum].IsDefined(enumType, value) Then
                Return New InvalidEnumArgumentException(argumentName, CInt(value), enumType)
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Formats with the current culture, so e.g. 2.5 with "G" becomes 2,5 under a culture that
        ''' uses a decimal comma.
        ''' </summary>
        Friend Function NumberToString(ByVal d As Double, ByVal Format As String) As String
            Return d.ToString(Format, CultureInfo.CurrentCulture)
        End Function
        Friend Function NumberToString(ByVal d As Double) As String
            Return d.ToString(CultureInfo.CurrentCulture())
        End Function

        ''' <summary>
        ''' Only a found file writes the ByRef output; on a miss it is left as it was, so several
        ''' candidates can be tried in turn.
        ''' </summary>
        Friend Function TestFile(ByVal filename As String, ByRef filenameIfFileExists As String) As Boolean
            If Not System.IO.File.Exists(filename) Then
                Return False
            Else
                filenameIfFileExists = filename
                Return True
            End If
        End Function

        ''' <summary>
        ''' Count zero is allowed, and the range may end exactly at the array length: index 8 with
        ''' count 4 fits length 12, count 5 fails.
        ''' </summary>
        Friend Function CheckArrayParameters(ByVal pcArrayIndex As Integer, ByVal count As Integer, ByVal length As Integer) As Exception
            If pcArrayIndex < 0 Then
                Return New ArgumentOutOfRangeException("pcArrayIndex", "PcArrayIndex must not be negative.")
            End If
            If count < 0 Then
                Return New ArgumentOutOfRangeException("count", "Count must not be negative.")
            End If
            If pcArrayIndex + count > length Then
                Return New AlreViaSystemException("Length of pcArray is less than pcArrayIndex + count.")
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Accepts 1 to Parameter.MaxIndex inclusive, unless the extended flag is set.
        ''' </summary>
        Friend Function CheckParameterNumber(ByVal index As Integer) As Exception
            If _UseExtendedValues Then
                Return Nothing
            End If
            If (index < 1) Or (index > Parameter.MaxIndex) Then
                Return New ArgumentOutOfRangeException("index", String.Format(CultureInfo.CurrentCulture, "Argument number must be between 1 and {0}.", Parameter.MaxIndex))
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' The end limit is the literal 81, so the last index reached, startParameter + count - 1,
        ''' may be at most 80: start 75 with count 6 passes, count 7 fails.
        ''' </summary>
        Friend Function CheckParameterLimit(ByVal startParameter As Integer, ByVal count As Integer) As Exception
            If _UseExtendedValues Then
                Return Nothing
            End If
            If startParameter < 1 Or startParameter > Parameter.MaxIndex Then
                Return New ArgumentOutOfRangeException("startParameter", String.Format(CultureInfo.CurrentCulture, "Argument must be between 1 and {0}.", Parameter.MaxIndex))
            ElseIf count < 1 Then
                Return New ArgumentOutOfRangeException("count", "Argument must be positive.")
            ElseIf startParameter + count > 81 Then
                Return New ArgumentOutOfRangeException("count", String.Format(CultureInfo.CurrentCulture, "The expression ""startParameter + count"" must be less than or equal to {0}.", Parameter.MaxIndex))
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Extended mode only raises the upper bound to Data.MaxIndexExtended; the lower bound
        ''' stays 1.
        ''' </summary>
        Friend Function CheckDataNumber(ByVal dataNumber As Integer) As Exception
            If _UseExtendedValues Then
                If dataNumber < 1 Or dataNumber > Data.MaxIndexExtended Then
                    Return New ArgumentOutOfRangeException("dataNumber", String.Format(CultureInfo.CurrentCulture, "Index number must be between 1 and {0}.", Data.MaxIndexExtended))
                End If
            Else
                If dataNumber < 1 Or dataNumber > Data.MaxIndex Then
                    Return New ArgumentOutOfRangeException("dataNumber", String.Format(CultureInfo.CurrentCulture, "Index number must be between 1 and {0}.", Data.MaxIndex))
                End If
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Extended mode accepts any number from 1 to 16; otherwise only 1 to 10 and 15 pass, so 11
        ''' to 14 and 16 are rejected.
        ''' </summary>
        Friend Function CheckProcessNumber(ByVal processNumber As Integer) As Exception
            If _UseExtendedValues Then
                If processNumber < 1 Or processNumber > 16 Then
                    Return New ArgumentOutOfRangeException("processNumber", String.Format(CultureInfo.CurrentCulture, "Index must be between 1 and {0}.", Process.MaxIndex))
                End If
            Else
                Select Case processNumber
                    Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 15
                        'Legal values
                    Case Else
                        Return New ArgumentOutOfRangeException("processNumber", "Index must be between 1 and 10 or number 15.")
                End Select
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads only the last character as a hex digit: 1 to 9 map to themselves, 0 maps to 10,
        ''' and A to F map to 11 to 16, so a name ending in A gives 11. Any other last character
        ''' throws, as does a name shorter than 3 characters.
        ''' </summary>
        Friend Function ProcessFilenameToProcessNumber(ByVal fileName As String) As Integer
            If fileName.Length < 3 Then Throw New AlreViaSystemException("The file name format is invalid.")

            Dim extension As Char = Char.ToUpperInvariant(fileName.Chars(fileName.Length - 1))
            Dim extensionValue As Integer

            If Integer.TryParse(extension, NumberStyles.HexNumber, CultureInfo.InvariantCulture, extensionValue) Then
                If extensionValue >= &HA Then
                    extensionValue += 1
                End If
                If extensionValue = 0 Then extensionValue = 10
                Return extensionValue
            Else
                Throw New AlreViaSystemException("The file name extension is not valid for an ADbasic process file.")
            End If
        End Function

        ''' <summary>
        ''' Only for internal use
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)> _
                <DefaultValue("")> _
                <System.ComponentModel.Description("Only for internal use")> _
        Public Sub SetExtendedDebugPattern(ByVal value As String)
            ' The flag is cleared first, so any rejected pattern, including one of the wrong
            ' length, leaves extended mode off.
            _UseExtendedValues = False
            If value.Length <> &H9 Then
                Return
            End If
            ' Two checksums over the 9 characters must both hit fixed targets: the plain sum of
            ' character codes, and the sum of upper-cased codes weighted 1, 3, 5 up to 17 by
            ' position.
            Dim sum As Integer = 0
            Dim sum2 As Integer = 0
            Dim mult As Integer = 1
            For Each c As Char In value
                sum = sum + Asc(c)
                sum2 = sum2 + Asc(Char.ToUpper(c, CultureInfo.CurrentCulture)) * mult
                mult = mult + 2
            Next
            _UseExtendedValues = (((sum = &H32B) And (sum2 = &H185F)))
        End Sub
        ''' <summary>
        ''' Any region other than CurrentUser reads LocalMachine, so this helper treats Both as
        ''' LocalMachine and callers pass a single region. The key opens read-only and is closed
        ''' before returning; a missing key or value yields Nothing, and other value kinds are
        ''' turned into text with ToString.
        ''' </summary>
        Private Function TryGetRegistryValue(ByVal Path As String, ByVal name As String, ByVal region As RegistryRegions) As String
            Dim Key As RegistryKey
            If region = RegistryRegions.CurrentUser Then
                Key = Registry.CurrentUser.OpenSubKey(Path)
            Else
                Key = Registry.LocalMachine.OpenSubKey(Path)
            End If
            If Key Is Nothing Then Return Nothing
            Dim value As Object = Key.GetValue(name)
            Key.Close()
            If value Is Nothing Then Return Nothing
            Return value.ToString
        End Function
        ''' <summary>
        ''' A single region throws when the value is missing. Both tries CurrentUser first and on a
        ''' miss recurses with LocalMachine, so a value absent from both raises the LocalMachine
        ''' error. Any other region number, such as 0, throws ArgumentOutOfRangeException.
        ''' </summary>
        Friend Function GetRegistryValue(ByVal Path As String, ByVal name As String, Optional ByVal region As RegistryRegions = RegistryRegions.CurrentUser Or RegistryRegions.LocalMachine) As String
            Select Case region
                Case RegistryRegions.CurrentUser, RegistryRegions.LocalMachine
                    Dim value As String = TryGetRegistryValue(Path, name, region)
                    If value Is Nothing Then Throw New Exception("The key """ & name & """ was not found in the registry section """ & region.ToString & """ at path """ & Path & """" & vbCrLf & "Please check your AlreVia installation.")
                    Return value
                Case RegistryRegions.CurrentUser Or RegistryRegions.LocalMachine
                    Dim value As String = TryGetRegistryValue(Path, name, RegistryRegions.CurrentUser)
                    If value Is Nothing Then Return GetRegistryValue(Path, name, RegistryRegions.LocalMachine)
                    Return value
                Case Else
                    Throw New ArgumentOutOfRangeException("region")
            End Select
        End Function

        ''' <summary>
        ''' Enable DLL debug mode and permanently generate debug information.
        ''' </summary>
        ''' <param name="path">Path: Format like Registry (with / or \)</param>
        ''' <param name="maxSize">Maximum Memory File Size in Bytes (At least 1000 allowed)</param>
        <EditorBrowsable(EditorBrowsableState.Advanced)> _
                <System.ComponentModel.Description("Permanently enable DLL debug mode")> _
        Public Sub DllDebugModeEnable(ByVal path As String, ByVal maxSize As Integer)
            ' Native return codes: 0 is success and -1 to -4 become exceptions; any other code
            ' returns without an exception.
            If maxSize < &H3E8 Then Throw New ArgumentOutOfRangeException("Parameter maxSize must be at least 1000.")
            Select Case NativeMethods.DebugModeOn(path, maxSize)
                Case 0
                Case -1 : Throw New ArgumentOutOfRangeException("Path too long (max 255 characters allowed)")
                Case -2 : Throw New InvalidOperationException("Debug mode was already enabled. Disable debug mode and re-enable it to set a new path or maxSize.")
                Case -3 : Throw New Security.SecurityException("Permission denied when writing to registry.")
                Case -4 : Throw New ArgumentOutOfRangeException("Parameter maxSize must be at least 1000.")
            End Select
        End Sub

        Public Function isDllDebugModeEnabled() As Boolean
            ' Called with an empty path and zero size as a probe; only the "already enabled" result
            ' counts as enabled, every other result as disabled.
            Select Case NativeMethods.DebugModeOn("", 0)
                Case -2 : Return True
                Case Else : Return False
            End Select
        End Function

        Public Sub DllDebugModeDisable()
            NativeMethods.DebugModeOff()
        End Sub

        ''' <summary>
        ''' Passes the native reference count through unchanged.
        ''' </summary>
        Public Function GetDllReferenceCount() As Integer
            Return NativeMethods.GetReferenceCount()
        End Function

        ''' <summary>
        ''' A 64-bit process (IntPtr.Size 8) reads the key under WOW6432Node and a 32-bit one reads
        ''' the plain path, both in LocalMachine only. Any non-empty value of Word means restricted;
        ''' a missing key or value, or an empty value, returns False.
        ''' </summary>
        Public Function isRestrictedMode() As Boolean
            Dim sPath As String
            If IntPtr.Size = 8 Then
                sPath = "Software\WOW6432Node\Felix"
            Else
                sPath = "Software\Felix"
            End If
            Dim strValue As String = TryGetRegistryValue(sPath, "Word", Tools.RegistryRegions.LocalMachine)
            If (Not strValue Is Nothing) AndAlso (strValue.Length > 0) Then Return True
            Return False
        End Function
    End Module
End Namespace
