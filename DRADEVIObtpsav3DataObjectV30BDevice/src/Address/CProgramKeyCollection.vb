' Keeps program keys in an ordered, XML-serializable list built on CollectionBase, with typed
' wrappers over its inner list. Lookup, Copy and Equals walk the list by index, so order matters:
' Equals pairs items position by position, and Copy keeps the order while duplicating each key.
' The logic helpers summarise the edit flags of all keys and hand the per-key checks to
' CProgramKey.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter
Imports System.Xml.Serialization

Namespace Address
    ''' <summary>
    ''' Program Key Collections. 
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.Address")> _
    Public Class CProgramKeyCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Upper bound on the number of program keys, exposed as a constant for callers.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000 'maximum count of program keys

    #Region " Sql Interface  "

        ''' <summary>
        ''' Typed indexer over CollectionBase.List; an index outside 0 to Count-1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CProgramKey
            Get
                Return List(index)
            End Get
            Set(ByVal Value As CProgramKey)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Linear search by key number that returns the first match, or Nothing when none matches;
        ''' if two keys share a number, only the earlier one is found.
        ''' </summary>
        Public ReadOnly Property ItemByKeyNo(ByVal key As String) As CProgramKey
            Get
                For i As Integer = 0 To Count - 1
                    If key.Equals(Item(i).KeyNo) Then Return Item(i)
                Next
                Return Nothing
            End Get
        End Property

        Public Function Add(ByVal value As CProgramKey) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CProgramKey) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CProgramKey)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CProgramKey)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CProgramKey) As Boolean
            Return (List.Contains(value))
        End Function

    #End Region

    #Region "Copy Interface"
        ''' <summary>
        ''' VŽDY zostane vytvorená Copy veci tohto objektu. 
        ''' </summary>
        Public Function Copy() As CProgramKeyCollection
            ' Each key is duplicated through CProgramKey.Copy, so the result shares no key objects
            ' with this collection.
            Dim WorkCopy As CProgramKeyCollection
            WorkCopy = New CProgramKeyCollection
            For i As Integer = 0 To Count - 1
                WorkCopy.Add(Me(i).Copy)
            Next
            Return WorkCopy
        End Function

        ''' <summary>
        ''' Hodnota a/alebo položka objektu CProgramKeyCollection sú rovnaké? 
        ''' </summary>
        Public Function Equals(ByVal objInfo As CProgramKeyCollection) As Boolean
            ' Order-sensitive: the same keys in a different order compare unequal. Items are
            ' compared with CProgramKey.Equals, which ignores edit flags.
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Count Then Return False

            For i As Integer = 0 To Count - 1
                If objInfo(i).Equals(Me(i)) = False Then
                    Return False
                End If
            Next i
            Return True
        End Function
    #End Region

    #Region "Property Interface"



    #End Region

    #Region "Logic Interface"

        ''' <summary>
        ''' Získať počet registrovaných položiek. 
        ''' </summary>
        Public Function GetEntryCount() As Integer
            ' The local Count shadows the Count property, which is why the loop uses Me.Count.
            ' Only Registered keys are counted; Modified and Appended keys are not, unlike
            ' CProgramKey.IsEntry.
            Dim Count As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me(i).EditFlag = EEditFlag.Registered Then
                    Count += 1
                End If
            Next
            Return Count
        End Function

        ''' <summary>
        ''' Je trvalý error? 
        ''' </summary>
        Public Function IsError() As Boolean
            ' Returns at the first key in an error state; an empty collection gives False.
            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsError() = True Then
                    Return True
                End If
            Next i
            Return False
        End Function
        ''' <summary>
        ''' Existuje upravené? 
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Follows the same pattern as IsError, using each key's pending-change test.
            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsEdited() = True Then
                    Return True
                End If
            Next i
            Return False
        End Function

    #End Region

    End Class
End Namespace
