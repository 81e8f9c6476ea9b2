' Typed list of CCopyCounterInfo entries built on CollectionBase, with a Copy that copies each
' item, a positional Equals and a lookup of a counter by type name. GetByType compares the name of
' an enum member with each item's Type string, so the enum's numeric values play no part in
' finding an entry.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub

        Default Public Property Item(ByVal Index As Integer) As CCopyCounterInfo
            Get
                Return CType(Me.List(Index), CCopyCounterInfo)
            End Get
            Set(ByVal Value As CCopyCounterInfo)
                Me.List(Index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the new item's index, and CollectionBase refuses Nothing with
        ''' ArgumentNullException. This public Add and the Integer indexer are what XmlSerializer
        ''' needs to read and write a CollectionBase list.
        ''' </summary>
        Public Function Add(ByVal Value As CCopyCounterInfo) As Integer
            Return Me.List.Add(Value)
        End Function

        Public Function IndexOf(ByVal Value As CCopyCounterInfo) As Integer
            Return Me.List.IndexOf(Value)
        End Function

        Public Sub Insert(ByVal Index As Integer, ByVal Value As CCopyCounterInfo)
            Me.List.Insert(Index, Value)
        End Sub

        Public Sub Remove(ByVal Value As CCopyCounterInfo)
            Me.List.Remove(Value)
        End Sub

        Public Function Contains(ByVal Value As CCopyCounterInfo) As Boolean
            Return Me.List.Contains(Value)
        End Function

        Public Enum ETotalCopyCounterType
            BwTotal = 0
            FullColorTotal = 1
            MonoColorTotal = 2
            BiColorTotal = 3
            BwLarge = 4
            FullColorLarge = 5
            MonoColorLarge = 6
            BiColorLarge = 7
        End Enum

        Public Function Copy() As CCopyCounterInfoList
            Dim _obj As New CCopyCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                _obj.Add(Me(i).Copy)
            Next

            Return _obj
        End Function

        ''' <summary>
        ''' Compares counts, then pairs items by index and asks the argument's item to compare
        ''' itself with this list's item, so the same entries in another order do not match.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean

            If objInfo Is Nothing Then Return False

            With objInfo

                If .Count <> Me.Count Then Return False

                For i As Integer = 0 To Me.Count - 1
                    If .Item(i).Equals(Me.Item(i)) = False Then Return False
                Next
            End With

            Return True

        End Function

        '** 2007.04.06 Add Start
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            ' Example: FullColorTotal becomes the string "FullColorTotal". The first item whose
            ' Type equals it exactly has its Count returned through Convert.ToInt64. If nothing
            ' matches, including on an empty list, the result is -1.
            Dim strType As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next

            Return -1
        End Function
        '** 2007.04.06 Add End

    End Class
End Namespace
