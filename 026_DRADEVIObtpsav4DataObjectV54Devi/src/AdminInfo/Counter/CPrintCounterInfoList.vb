' Keeps an ordered, typed list of CPrintCounterInfo entries built on CollectionBase and adds a
' lookup by print counter type. GetByType converts an ETotalPrintCounterType member to its name
' and returns the Count of the first entry whose Type equals that name exactly, or -1 if none
' matches. Copy fills a new list with each entry's Copy result. Equals requires the same count and
' a positional match of every entry.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter

    ''' <summary>
    ''' Column PrintCounterInfoList
    ''' </summary>
    <XmlTypeAttribute(NameSpace:="DataObjectV54.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits CollectionBase
        ''' <summary>
        ''' Six print counter kinds. Unlike the copy counter enum, it has no MonoColor members, so
        ''' GetByType here cannot ask for mono-colour entries.
        ''' </summary>
        Enum ETotalPrintCounterType
            BwTotal
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
        End Enum

#Region "Constructor"

        Public Sub New()
        End Sub

#End Region

#Region "Properties"

        Default Public Property Item(ByVal index As Integer) As CPrintCounterInfo
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException; the typed
                ' members store only CPrintCounterInfo, so the cast holds for items added through
                ' them.
                Return DirectCast(List.Item(index), CPrintCounterInfo)
            End Get
            Set(ByVal Value As CPrintCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Add Method
        ''' </summary>
        Public Function Add(ByVal value As CPrintCounterInfo) As Integer
            ' Returns the new entry's index, which is the Count before the call; a Nothing value
            ' is rejected by CollectionBase validation.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf Method
        ''' </summary>
        Public Function IndexOf(ByVal value As CPrintCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert Method
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPrintCounterInfo)
            ' Inserting at Count appends the entry, and the entries at or after index move up by
            ' one.
            List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' Remove Method
        ''' </summary>
        Public Sub Remove(ByVal value As CPrintCounterInfo)
            ' CollectionBase raises ArgumentException when the entry is absent instead of ignoring
            ' the call.
            List.Remove(value)

        End Sub

        ''' <summary>
        ''' Contains Method
        ''' </summary>
        Public Function Contains(ByVal value As CPrintCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        Public Function Copy() As CPrintCounterInfoList

            Dim objInfo As New CPrintCounterInfoList
            For i As Integer = 0 To Me.Count - 1 Step 1
                ' Entries keep their order in the copy, so positional Equals between a list and
                ' its copy compares matching pairs.
                objInfo.Add(Me.Item(i).Copy())
            Next
            Return objInfo

        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' A length mismatch returns False before any entry is compared, and two empty lists
            ' compare equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1 Step 1

                ' Entry i is compared only with entry i, so the same entries in a different order
                ' give False.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If

            Next

            Return True

        End Function

        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            ' For example, ETotalPrintCounterType.BiColorLarge becomes the search string
            ' "BiColorLarge".
            Dim objString As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1 Step 1
                ' The match is ordinal and case-sensitive, and the first entry in index order wins
                ' when several share a Type.
                If Me.Item(i).Type.Equals(objString) = True Then
                    Return Me.Item(i).Count
                End If
            Next
            ' -1 means no entry had that Type, which is distinct from a stored count of 0.
            Return -1
        End Function


#End Region

    End Class

End Namespace
