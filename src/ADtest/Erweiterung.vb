' Describes one optional module of a system: its system type, flag-style type value, display text,
' description and the Auto, Installiert and Unsichtbar flags. The constructor fixes every value
' except Installiert, which stays publicly writable. CollectionFuellen rebuilds a collection from
' an XML stream and keeps only entries whose required fields parse. KonfigurationUebernehmen then
' recomputes Installiert for every entry from an integer configuration bit mask. For XA20RevA it
' adds one variant chosen by two high bits.
Option Explicit On
Option Strict On
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Xml

Namespace ADtest
Public Class Erweiterung

  Private _beschreibung As String
  Private _typ As ErweiterungsTyp
  Private _anzeige As String
  Private _installiert As Boolean
  Private _auto As Boolean
  Private _unsichtbar As Boolean
  Private _alreviaSystemType As AlreViaSystemType

  Public Sub New(ByVal alreviaSystemTyp As AlreViaSystemType, ByVal typ As ErweiterungsTyp, ByVal auto As Boolean, ByVal installiert As Boolean, ByVal anzeige As String, ByVal unsichtbar As Boolean, ByVal beschreibung As String)
    Me.AlreViaSystemType = alreviaSystemTyp
    Me.Typ = typ
    Me.Auto = auto
    Me.Installiert = installiert
    Me.Anzeige = anzeige
    Me.Unsichtbar = unsichtbar
    Me.Beschreibung = beschreibung
  End Sub

  Friend Property Beschreibung() As String
    Get
      Return _beschreibung
    End Get
    Private Set(ByVal value As String)
      _beschreibung = value
    End Set
  End Property

  Friend Property Typ() As ErweiterungsTyp
    Get
      Return _typ
    End Get
    Private Set(ByVal value As ErweiterungsTyp)
      _typ = value
    End Set
  End Property

  Friend Property Anzeige() As String
    Get
      Return _anzeige
    End Get
    Private Set(ByVal value As String)
      _anzeige = value
    End Set
  End Property

  Public Property Installiert() As Boolean
    Get
      Return _installiert
    End Get
    Set(ByVal value As Boolean)
      _installiert = value
    End Set
  End Property

  Friend Property Auto() As Boolean
    Get
      Return _auto
    End Get
    Private Set(ByVal value As Boolean)
      _auto = value
    End Set
  End Property

  Friend Property Unsichtbar() As Boolean
    Get
      Return _unsichtbar
    End Get
    Private Set(ByVal value As Boolean)
      _unsichtbar = value
    End Set
  End Property

  Friend Property AlreViaSystemType() As AlreViaSystemType
    Get
      Return _alreviaSystemType
    End Get
    Private Set(ByVal value As AlreViaSystemType)
      _alreviaSystemType = value
    End Set
  End Property


  ''' <summary>
  ''' The collection is cleared before loading, so it is also left empty if XmlDocument.Load throws.
  ''' Every Erweiterung element directly under an Erweiterungen element anywhere in the document is
  ''' read.
  ''' </summary>
  Friend Shared Sub CollectionFuellen(ByVal extensions As Collection(Of Erweiterung), ByVal stream As Stream)
    extensions.Clear()

    Dim document = New XmlDocument()
    document.Load(stream)
    For Each extensionKnoten As XmlNode In document.SelectNodes("//Erweiterungen/Erweiterung")
      Dim alreviaSystemTyp As AlreViaSystemType
      Dim erwTyp As ErweiterungsTyp
      Dim istAuto, istInstalliert As Boolean
      ' AndAlso stops at the first field that fails to parse. An entry with an unknown system or
      ' module type, or non-boolean Auto or Installiert text, is silently skipped.
      Dim gueltig = EnumOk(alreviaSystemTyp, extensionKnoten("AlreViaSystemType").InnerText) AndAlso _
        EnumOk(erwTyp, extensionKnoten("ErweiterungsTyp").InnerText) AndAlso _
        Boolean.TryParse(extensionKnoten("Auto").InnerText, istAuto) AndAlso _
        Boolean.TryParse(extensionKnoten("Installiert").InnerText, istInstalliert)

      Dim anzeigeText = extensionKnoten("Anzeige").InnerText
      Dim beschreibungText = extensionKnoten("Beschreibung").InnerText
      Dim istUnsichtbar As Boolean
      ' A failed parse leaves istUnsichtbar False and does not reject the entry, so unreadable
      ' Unsichtbar text simply means visible.
      Boolean.TryParse(extensionKnoten("Unsichtbar").InnerText, istUnsichtbar)

      If gueltig Then
        extensions.Add(New Erweiterung(alreviaSystemTyp, erwTyp, istAuto, istInstalliert, anzeigeText, istUnsichtbar, beschreibungText))
      End If
    Next
  End Sub

  ''' <summary>
  ''' With a string argument, Enum.IsDefined matches only an exact, case-sensitive member name, so
  ''' numeric text such as "4" returns False. On False, ziel keeps its previous value.
  ''' </summary>
  Private Shared Function EnumOk(Of T)(ByRef ziel As T, ByVal value As String) As Boolean
    If Not IsNothing(value) AndAlso [Enum].IsDefined(GetType(T), value) Then
      ziel = CType([Enum].Parse(GetType(T), value), T)
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Sets Installiert on every entry. Only entries of the given system type whose Typ bits are all
  ''' contained in konfiguration become True, and all others are reset to False first.
  ''' </summary>
  Friend Shared Sub KonfigurationUebernehmen(ByVal alreviaSystemTyp As AlreViaSystemType, ByVal konfiguration As Integer, ByVal erweiterungen As Collection(Of Erweiterung))
    Dim M1, M2 As Boolean
    M1 = False
    M2 = False
    If alreviaSystemTyp = AlreViaSystemType.XA20RevA Then
      ' For XA20RevA only, bit 20 (1048576) and bit 21 (2097152) of konfiguration are read into M1
      ' and M2.
      If (konfiguration And 1048576) = 1048576 Then
        M1 = True
      End If
      If (konfiguration And 2097152) = 2097152 Then
        M2 = True
      End If
    End If

    For Each eintrag In erweiterungen
      ' Example: Typ 6 with konfiguration 14 gives 14 And 6 = 6, so it is installed. With
      ' konfiguration 4 the result is 4, which is not equal to 6, so it is not installed.
      eintrag.Installiert = (eintrag.AlreViaSystemType = alreviaSystemTyp AndAlso _
        (eintrag.Typ And konfiguration) = eintrag.Typ)
      If alreviaSystemTyp = AlreViaSystemType.XA20RevA Then
        ' These four lines can only set True, on top of the mask test. Each M1/M2 combination
        ' picks exactly one type: neither bit gives XA20M1, M1 alone XA20F, M2 alone XA20M2, and
        ' both XA20M4.
        If eintrag.Typ = ErweiterungsTyp.XA20F And M1 And Not M2 Then eintrag.Installiert = True
        If eintrag.Typ = ErweiterungsTyp.XA20M1 And Not M1 And Not M2 Then eintrag.Installiert = True
        If eintrag.Typ = ErweiterungsTyp.XA20M2 And Not M1 And M2 Then eintrag.Installiert = True
        If eintrag.Typ = ErweiterungsTyp.XA20M4 And M1 And M2 Then eintrag.Installiert = True
      End If
    Next

  End Sub

End Class
End Namespace
