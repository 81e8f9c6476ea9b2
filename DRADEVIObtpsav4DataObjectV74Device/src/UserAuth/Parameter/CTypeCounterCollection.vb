' Typed list of CTypeCounter built on CollectionBase, serialized in the same XML namespace as its
' items. Besides the list operations it provides Copy, a positional Equals, and lookup by counter
' type. GetCounterValue reads the first counter of a given type, and SetCounterValue updates that
' counter or appends a new one.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CTypeCounterCollection
        Inherits CollectionBase
        Default Public Property Item(ByVal index As Integer) As CTypeCounter
            Get
                Return DirectCast(Me.List(index), CTypeCounter)
            End Get
            Set(ByVal Value As CTypeCounter)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTypeCounter) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match through Object.Equals, which CTypeCounter does not
        ''' override. Only the same instance is found, not a separate counter with equal type and
        ''' count.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTypeCounter) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTypeCounter)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTypeCounter)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTypeCounter) As Boolean
            Return Me.List.Contains(value)
        End Function

        Public Function Copy() As CTypeCounterCollection
            Dim Info As New CTypeCounterCollection
            ' Copies each item with CTypeCounter.Copy in order, so the result holds new counters
            ' at the same positions.
            For index As Integer = 0 To Count - 1
                Info.Add(Item(index).Copy)
            Next
            Return Info
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTypeCounterCollection) As Boolean
            ' Two collections are equal only with the same number of items and a match at every
            ' position. The same counters in a different order, such as Bw then Total against
            ' Total then Bw, compare unequal. Each item on objInfo must be non-Nothing.
            If objInfo Is Nothing Then Return False
            With objInfo
                If Not .Count = Count Then Return False
                For index As Integer = 0 To Count - 1
                    If Not .Item(index).Equals(Item(index)) Then Return False
                Next
                Return True
            End With
        End Function


#Region "Support Function OK"
        ''' <summary>
        ''' 指定されたカウントタイプの値を取り出す。
        ''' </summary>
        ''' <param name="strType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetCounterValue(ByVal strType As String) As String
            ' Returns the first match's Count exactly as stored, even if empty or non-numeric.
            ' Gives 0 when no counter has the type, and later duplicates are never read.
            Dim strRtn As String = "0"
            For Each one As CTypeCounter In Me
                With one
                    If .CounterType = strType Then
                        strRtn = .Count
                        Exit For
                    End If
                End With
            Next
            Return strRtn
        End Function

        ''' <summary>
        ''' 指定されたカウントタイプの値を設定する。
        ''' </summary>
        ''' <param name="strType"></param>
        ''' <param name="strCount"></param>
        ''' <remarks>
        ''' 該当するタイプが複数無いかは毎回チェックすること。
        ''' </remarks>
        Public Sub SetCounterValue(ByVal strType As String, ByVal strCount As String)
            '該当するタイプがあればその値を設定する
            Dim bSetted As Boolean = False
            ' Only the first counter with this type is updated, and strCount is stored here
            ' without a numeric check.
            For Each one As CTypeCounter In Me
                With one
                    If .CounterType = strType Then
                        .Count = strCount
                        bSetted = True
                        'ただし処理は一回なので抜ける
                        Exit For
                    End If
                End With
            Next

            '該当するタイプが無かったので新規設定する
            If Not bSetted Then
                Dim one As New CTypeCounter
                With one
                    .CounterType = strType
                    ' A new counter gets 0 when strCount is not numeric. For example,
                    ' SetCounterValue with Bw and abc on an empty collection appends Bw with 0,
                    ' but on a collection already holding Bw it stores abc.
                    If IsNumeric(strCount) Then
                        .Count = strCount
                    Else
                        .Count = "0"
                    End If
                End With
                Me.Add(one)
            End If
        End Sub

#End Region

    End Class

End Namespace
