' Holds CAbbr entries in a CollectionBase list and adds counts and lookups over them. Entries go
' in through the typed Add, Insert and indexer. Callers then query their state through
' GetEntryCount, IsError, IsEdited and ItemByAbbrNo, each a linear scan in index order. Copy and
' Clone build a new collection that holds each entry's own Copy. The ICopyPastable members expose
' that copy, a fixed version key and the item count.
Namespace Address
    <Serializable(), _
     System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.Address")> _
    Public Class CAbbrCollection
        Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        ''' <summary>
        ''' 個数制限

        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000


        Public Sub New()

            MyBase.New()

        End Sub

        Default Public Property Item(ByVal index As Integer) As CAbbr

            Get

                ' An index outside 0 to Count-1 raises the ArgumentOutOfRangeException of
                ' CollectionBase. The cast assumes only CAbbr objects were stored through the
                ' typed members.
                Return CType(List.Item(index), CAbbr)

            End Get

            Set(ByVal Value As CAbbr)

                List.Item(index) = Value

            End Set

        End Property


        Public Function Add(ByVal value As CAbbr) As Integer

            Return (List.Add(value))

        End Function

        Public Function IndexOf(ByVal value As CAbbr) As Integer

            Return (List.IndexOf(value))

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)

            List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As CAbbr)
            ' CollectionBase throws ArgumentException when the value is not in the list. Otherwise
            ' only the first matching occurrence is removed.
            List.Remove(value)
        End Sub


        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return (List.Contains(value))
        End Function


#Region " ICopyPastable"

        Public Function Copy() As CAbbrCollection

            Dim objResult As New CAbbrCollection()

            ' Index order is kept, so the copy lines up position by position with the original
            ' under Equals. A Nothing element would throw on Copy.
            For loopIndex As Integer = 0 To Me.Count - 1

                objResult.Add(Me(loopIndex).Copy())

            Next

            Return objResult

        End Function

#End Region

        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean

            If objInfo Is Nothing Then Return False

            ' Unequal counts return False before any element is looked at. The comparison is by
            ' position, so the same entries in another order are not equal.
            If objInfo.Count <> Me.Count Then Return False

            For loopIndex As Integer = 0 To Me.Count - 1

                If objInfo(loopIndex).Equals(Me(loopIndex)) = False Then

                    Return False

                End If

            Next

            Return True

        End Function

#Region " Abbr "

        Public Function GetEntryCount() As Integer

            Dim intCount As Integer = 0

            For objLoopIndex As Integer = 0 To Count - 1

                ' Only Registered entries are counted. Every other EditFlag value is skipped.
                If Me(objLoopIndex).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then

                    intCount = intCount + 1

                End If

            Next

            Return intCount

        End Function

        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer

            ' A Nothing or empty mode returns 0 without scanning, so no entry can match an empty
            ' send mode.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then

                Return 0

            End If

            Dim intCount As Integer = 0

            For intLoopIndex As Integer = 0 To Count - 1

                ' Example: three Registered entries, two whose SendMode equals the argument and
                ' one with another mode, give 2. String.Equals here is ordinal and case-sensitive.
                If (Me(intLoopIndex).EditFlag = Common.CEnumDefine.EEditFlag.Registered) AndAlso _
                    (CountSendMode.Equals(Me(intLoopIndex).SendConfiguration.AddressInfo.SendMode)) Then

                    intCount = intCount + 1

                End If

            Next

            Return intCount

        End Function

        Public Function IsError() As Boolean

            ' Stops at the first entry whose IsError is true. An empty collection gives False.
            For objLoopIndex As Integer = 0 To Count - 1

                If Me(objLoopIndex).IsError() = True Then

                    Return True

                End If

            Next

            Return False

        End Function


        Public Function IsEdited() As Boolean

            For objLoopIndex As Integer = 0 To Count - 1

                If Me(objLoopIndex).IsEdited() = True Then

                    Return True

                End If

            Next

            Return False

        End Function

        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr

            Get

                For loopIndex As Integer = 0 To Count - 1

                    ' Returns the first entry whose AbbrNo equals key exactly, or Nothing when
                    ' none does. A Nothing key throws NullReferenceException.
                    If (key.Equals(Me(loopIndex).AbbrNo) = True) Then

                        Return Me(loopIndex)

                    End If

                Next

                Return Nothing

            End Get

        End Property

#End Region

#Region " ICopyPastable "

        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV50"
        End Function

        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone
            ' Clone returns the element-wise copy built by Copy, not this instance.
            Return Copy()
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.GetObjectData
            ' Only the type is recorded. No member values are added to the SerializationInfo.
            info.SetType(GetType(CAbbrCollection))
        End Sub

#End Region

        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            ' Counts every stored entry whatever its EditFlag, unlike GetEntryCount.
            Return Count
        End Function

        Public Function GetSmimeDataCount() As Integer
            Dim SmimeCount As Integer = 0

            For Each abbr As CAbbr In List
                ' An entry with non-empty CertificationData is counted by the first branch.
                ' SmimeSetting.CertData is checked only when that fails, so each entry adds at
                ' most one.
                If (abbr.SendConfiguration.AddressInfo.CertificationData IsNot Nothing) AndAlso _
                 (abbr.SendConfiguration.AddressInfo.CertificationData.Length > 0) Then
                    SmimeCount = SmimeCount + 1
                ElseIf ((abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData IsNot Nothing) AndAlso _
                 (abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0)) Then
                    SmimeCount = SmimeCount + 1
                End If
            Next
            Return SmimeCount
        End Function

    End Class

End Namespace
