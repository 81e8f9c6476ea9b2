' Keeps an ordered, typed list of CTypeCounter entries on top of CollectionBase and adds lookup
' and update by counter type. Copy and Equals work element by element in index order, so order is
' part of equality. GetCounterValue and SetCounterValue both stop at the first entry whose
' CounterType matches. With duplicate types, only the first one is ever read or written.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' TypeCounter Colleciton
    ''' </summary>
    <System.Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.UserAuth.Parameter")> _
    Public Class CTypeCounterCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' get / set element
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTypeCounter
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Dim value As CTypeCounter = CType(List.Item(index), CTypeCounter)
                Return value
            End Get
            Set(ByVal Value As CTypeCounter)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' add
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTypeCounter) As Integer
            ' Returns the new element's index, which is Count - 1 after the append.
            Add = List.Add(value)
        End Function

        ''' <summary>
        ''' get collection element index
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CTypeCounter) As Integer
            ' IndexOf, Remove and Contains go through Object.Equals. CTypeCounter only declares a
            ' typed Equals, so these find the same instance, not a different counter with equal
            ' type and count.
            IndexOf = List.IndexOf(CType(value, Object))
        End Function

        ''' <summary>
        ''' insert
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTypeCounter)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' remove
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CTypeCounter)
            List.Remove(CType(value, Object))
        End Sub

        ''' <summary>
        ''' contains
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTypeCounter) As Boolean
            Contains = List.Contains(CType(value, Object))
        End Function


        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CTypeCounterCollection
            'Instance
            Dim newObj As New CTypeCounterCollection

            Dim index As Integer

            For index = 0 To Me.Count - 1
                ' Each element is duplicated through CTypeCounter.Copy, so changing a count in the
                ' copy leaves this collection's entries unchanged.
                newObj.Add(Item(index).Copy)
            Next
            Copy = newObj
        End Function

        ''' <summary>
        ''' Compare
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTypeCounterCollection) As Boolean

            Dim index As Integer

            ' A Nothing argument gives False. A count mismatch also returns early, before any
            ' element is visited.
            If objInfo Is Nothing Then
                Return False

            ElseIf objInfo.Count <> Me.Count Then
                Return False

            Else
                For index = 0 To Me.Count - 1

                    ' Elements are compared by position with CTypeCounter.Equals, so
                    ' {Bw:"5"},{Total:"9"} against {Total:"9"},{Bw:"5"} gives False.
                    If objInfo.Item(index).Equals(Me(index)) = False Then
                        Equals = False
                        Exit Function
                    End If
                Next
                Equals = True
            End If

        End Function

#Region "Value "

        ''' <summary>
        ''' Get Count
        ''' </summary>
        ''' <param name="strType"></param>
        ''' <remarks></remarks>
        Public Function GetCounterValue(ByVal strType As String) As String
            Dim objCounterInfo As CTypeCounter
            ' Missing types read as "0", so callers cannot tell an absent counter from a zero one.
            ' A stored Count is returned as is, even "" or non-numeric text.
            Dim strValue As String = "0"

            For Each objCounterInfo In Me
                With objCounterInfo
                    If .CounterType = strType Then
                        strValue = .Count
                        Exit For
                    End If
                End With
            Next
            Return strValue
        End Function

        ''' <summary>
        ''' Set Count
        ''' </summary>
        ''' <param name="strType"></param>
        ''' <param name="strCount"></param>
        ''' <remarks></remarks>
        Public Sub SetCounterValue(ByVal strType As String, ByVal strCount As String)
            Dim objCounterInfo As CTypeCounter
            Dim blnCheck As Boolean = False

            For Each objCounterInfo In Me
                With objCounterInfo
                    If .CounterType = strType Then
                        ' An existing entry takes strCount unchecked, while a new entry below gets
                        ' "0" for non-numeric text. On an empty list, SetCounterValue("Bw", "abc")
                        ' adds Bw "0", and calling it again stores "abc".
                        .Count = strCount
                        blnCheck = True
                        Exit For
                    End If
                End With
            Next
            If Not blnCheck Then
                'Not Found. -> Add

                objCounterInfo = New CTypeCounter

                With objCounterInfo
                    .CounterType = strType
                    If IsNumeric(strCount) Then
                        .Count = strCount
                    Else
                        .Count = "0"
                    End If
                End With

                ' The append happens after the For Each ends, so the collection is not modified
                ' while it is being enumerated.
                Me.Add(objCounterInfo)

            End If

        End Sub

#End Region

    End Class

End Namespace
