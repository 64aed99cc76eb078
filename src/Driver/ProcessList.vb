' Exposes a fixed, read-only IList of MaxCount Process objects for one AlreViaSystem, numbered 1
' to 16 and created in the constructor. Lookups take 1-based numbers, check them with
' Tools.CheckProcessNumber and map them to 0-based indices in the internal List. Count, Contains
' and both enumerators pass straight to that List. Every member that would change the list, and
' CopyTo as well, throws NotSupportedException.
Imports System.Collections.Generic
Imports System.ComponentModel

Namespace Driver

    Public Class ProcessList
        Implements IList(Of Process)

        ''' <summary>
        ''' Sets both the size of the list and the highest process number the constructor creates.
        ''' </summary>
        Public Const MaxCount As Integer = 16
        Private Const NotSupportedExceptionText As String = "The method or operation is not implemented, because ProcessList is read-only."
        Private _Processes As List(Of Process)
        Private _AlreViaSystem As AlreViaSystem

        Friend Sub New(ByVal AlreViaSystem As AlreViaSystem)
            _AlreViaSystem = AlreViaSystem
            _Processes = New List(Of Process)

            For Pr As Integer = 1 To MaxCount
                _Processes.Add(New Process(_AlreViaSystem, Pr))
            Next
        End Sub

        ''' <summary>
        ''' Get the Process based on its number (1-based index, i.e. in the range 1..<see cref="MaxCount"/>)
        ''' </summary>
        ''' <value>(Read-only)</value>
        Public Property Item(ByVal processNumber As Integer) As Process Implements IList(Of Process).Item
            Get
                Dim e As Exception = Tools.CheckProcessNumber(processNumber)
                If Not e Is Nothing Then Throw e
                ' A process number maps to the index one below it: number 1 is index 0, and number
                ' 16 is index 15.
                Return _Processes(processNumber - 1)
            End Get
            Set(ByVal Value As Process)
                ' The setter exists only to satisfy IList; the list never changes after
                ' construction.
                Throw New NotSupportedException(NotSupportedExceptionText)
            End Set
        End Property

        Public Sub Add(ByVal item As Process) Implements ICollection(Of Process).Add
            Throw New NotSupportedException(NotSupportedExceptionText)
        End Sub

        Public Sub Clear() Implements ICollection(Of Process).Clear
            Throw New NotSupportedException(NotSupportedExceptionText)
        End Sub

        Public Function Contains(ByVal item As Process) As Boolean Implements ICollection(Of Process).Contains
            Return _Processes.Contains(item)
        End Function

        Public Sub CopyTo(ByVal array() As Process, ByVal arrayIndex As Integer) Implements ICollection(Of Process).CopyTo
            Throw New NotSupportedException(NotSupportedExceptionText)
        End Sub

        Public ReadOnly Property Count() As Integer Implements ICollection(Of Process).Count
            Get
                Return _Processes.Count
            End Get
        End Property

        Public ReadOnly Property IsReadOnly() As Boolean Implements ICollection(Of Process).IsReadOnly
            Get
                ' Reports read-only, matching the members that throw.
                Return True
            End Get
        End Property

        Public Function Remove(ByVal item As Process) As Boolean Implements ICollection(Of Process).Remove
            Throw New NotSupportedException(NotSupportedExceptionText)
        End Function

        Public Function GetEnumerator() As IEnumerator(Of Process) Implements IEnumerable(Of Process).GetEnumerator
            Return _Processes.GetEnumerator()
        End Function

        ''' <summary>
        ''' Returns the index of the specified Process (1-based index).
        ''' </summary>
        Public Function IndexOf(ByVal item As Process) As Integer Implements IList(Of Process).IndexOf
            ' Returns 1-based numbers, so the second process gives 2. An item that is not found
            ' gives 0 rather than the usual IList -1, so callers must treat 0 as absent.
            Dim Index As Integer = _Processes.IndexOf(item)
            If Index < 0 Then Return 0
            Return Index + 1
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal item As Process) Implements IList(Of Process).Insert
            Throw New NotSupportedException(NotSupportedExceptionText)
        End Sub

        Public Sub RemoveAt(ByVal index As Integer) Implements IList(Of Process).RemoveAt
            Throw New NotSupportedException(NotSupportedExceptionText)
        End Sub

        ''' <summary>
        ''' Despite its name, it returns the non-generic enumerator that backs
        ''' IEnumerable.GetEnumerator; it is hidden from the designer.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Advanced)> _
        Public Function GetGenericEnumerator() As System.Collections.IEnumerator
            Return _Processes.GetEnumerator()
        End Function

        ''' <summary>
        ''' Private explicit implementation, so non-generic For Each loops enumerate the same
        ''' internal list as the generic enumerator.
        ''' </summary>
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetGenericEnumerator()
        End Function
    End Class
End Namespace
