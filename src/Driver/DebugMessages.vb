' Looks up debug message texts by code in an XML file whose location comes from the registry. The
' first Lookup triggers a load of the whole file into a shared Hashtable. Each code is stored
' twice, with the suffix "English" and "German", and Lookup picks the suffix from
' AlreViaSystem.Language.
Imports Microsoft.VisualBasic

Imports System.IO
Imports System.Text
Imports System.Globalization
Imports Microsoft.Win32
Imports System.Collections.Generic

Namespace Driver
    Friend NotInheritable Class DebugMessages

        ''' <summary>
        ''' Stays Nothing until a load succeeds. If a load throws, the field stays Nothing and the
        ''' next access reads the file again.
        ''' </summary>
        Private Shared _DebugErrorMap As Hashtable
        Private Shared ReadOnly Property DebugErrorMap() As Hashtable
            Get
                If _DebugErrorMap Is Nothing Then
                    Dim newDebugErrorMap As New Hashtable

                    Dim debugErrorsFilename As String = FindDebugErrorCodeFilename()

                    ' Die Datei sollte existieren.
                    File.Open(debugErrorsFilename, FileMode.Open, FileAccess.Read).Close()

                    ' With XmlResolver set to Nothing, external references in the file are not
                    ' resolved.
                    Dim xmlDocument As New Xml.XmlDocument()
                    xmlDocument.XmlResolver = Nothing
                    xmlDocument.Load(debugErrorsFilename)

                    ' Each DebugError node needs a "No" attribute in invariant-culture integer
                    ' form, plus English and German child elements. A missing part throws, and so
                    ' does a repeated number, through Hashtable.Add.
                    For Each xmlNode As Xml.XmlNode In xmlDocument.SelectNodes("//DebugError")
                        Dim number As Integer = Integer.Parse(xmlNode.Attributes.GetNamedItem("No").InnerText, CultureInfo.InvariantCulture)
                        Dim englishText As String = xmlNode.SelectSingleNode("English").InnerText
                        Dim germanText As String = xmlNode.SelectSingleNode("German").InnerText

                        newDebugErrorMap.Add(number.ToString & "English", englishText)
                        newDebugErrorMap.Add(number.ToString & "German", germanText)
                    Next
                    ' Kept only when the whole file was read, so a failed read is tried again.
                    _DebugErrorMap = newDebugErrorMap
                End If
                Return _DebugErrorMap
            End Get
        End Property

        ''' <summary>
        ''' For example, code 12 with German selected looks up "12German". Any other language uses
        ''' the English text.
        ''' </summary>
        Public Shared Function Lookup(ByVal debugErrorCode As Integer) As String
            Dim debugErrorKey As String = debugErrorCode.ToString()
            If AlreViaSystem.Language = AlreViaSystem.LanguageId.German Then
                debugErrorKey &= "German"
            Else
                debugErrorKey &= "English"
            End If

            If DebugErrorMap.ContainsKey(debugErrorKey) Then
                Return CType(DebugErrorMap(debugErrorKey), String)
            End If
            ' A code missing from the file throws rather than returning an empty text.
            Throw New KeyNotFoundException("No debug message found for debug code " & Tools.NumberToString(debugErrorCode))
        End Function

        ''' <summary>Für die Suche nach der Datei wird zunächst die Registry durchsucht. Ist der Eintrag Debug_Errors nicht vorhanden, so wird versucht, die Datei aus dem Verzeichnis von ADbasic abzuleiten.</summary>
        Private Shared Function FindDebugErrorCodeFilename() As String
            ' The Debug_Errors registry value is tried first. Without it, the ADbasic value is
            ' used instead.
            Dim path As String = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Pelrolin Meßtechnik GmbH\AlreVia", "Debug_Errors", Nothing))

            If path Is Nothing Then
                path = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Pelrolin Meßtechnik GmbH\AlreVia", "ADbasic", Nothing))

                If Not path Is Nothing Then
                    ' remove executable name and append path to file
                    path = Text.RegularExpressions.Regex.Replace(path, "adbasic.exe", "Common\Debug_Errors.xml", Text.RegularExpressions.RegexOptions.IgnoreCase)
                End If
            End If

            ' This is reached only when neither registry value exists.
            If path Is Nothing Then
                Throw New Configuration.ConfigurationErrorsException("Could not determine the location of the file that contains the mappings of debug error codes to debug message texts.Please check your AlreVia installation.")
            End If

            Return path
        End Function

    End Class
End Namespace
