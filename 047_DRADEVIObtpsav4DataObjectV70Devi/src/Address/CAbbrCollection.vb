' Holds CAbbr entries as a typed list over CollectionBase and answers questions about the whole
' list: how many are registered, how many match a send mode or carry certificate data, and whether
' any entry is edited or in error. Each query walks the inner List in index order and reads
' per-entry state supplied by CAbbr, such as EditFlag, IsError and SendConfiguration. Copy and
' Clone build a new collection from each entry's own Copy and carry ItemFailedCount over. Equals
' compares the count and then the entries, position by position.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace Address

    <Serializable()> _
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV70.Device.Address")> _
    Public Class CAbbrCollection
        Inherits System.Collections.CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable   '40.36t 追加
        Public Const COUNT_MAX As Integer = 2000
#Region " Member "
        ''' <summary>
        ''' Counter kept only for callers through ItemFailedCount. Copy carries it to the new
        ''' collection, but Equals does not compare it.
        ''' </summary>
        Private myItemFailedCount As Integer = 0
#End Region

#Region " Default (Indexer) "
        Public Default Property Item(ByVal index As Integer) As CAbbr
            Get
                ' The cast assumes every stored item is a CAbbr. An index outside 0 to Count-1
                ' throws from the inner list.
                Return CType(List(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                List(index) = Value
            End Set
        End Property
#End Region

#Region " add(Add) "
        Public Function Add(ByVal value As CAbbr) As Integer
            Return List.Add(value)
        End Function
#End Region

#Region " IndexOf "
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            Return (List.IndexOf(value))
        End Function
#End Region

#Region " Insert "
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            List.Insert(index, value)
        End Sub
#End Region

#Region " Remove "
        Public Sub Remove(ByVal value As CAbbr)
            List.Remove(value)
        End Sub
#End Region

#Region " Contains "
        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return (List.Contains(value))
        End Function
#End Region

#Region " Copy "
        ''' <summary>
        ''' Builds a new collection whose entries are each entry's Copy result, in the same order.
        ''' Adding or removing entries in either collection afterwards does not affect the other
        ''' list.
        ''' </summary>
        Public Function Copy() As CAbbrCollection
            Dim objNew As New CAbbrCollection()
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1
                objNew.Add(Me(intLoop).Copy())
            Next

            objNew.ItemFailedCount = myItemFailedCount
            Return objNew
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' Order-sensitive: the entry at each index is compared through the other collection's
        ''' entry's Equals, so the same entries in a different order give False. Nothing or a
        ''' different count gives False at once.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1
                If objInfo(intLoop).Equals(Me(intLoop)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

#Region " GetEntryCount "
        ''' <summary>
        ''' Counts only entries whose EditFlag is exactly Registered; entries in any other edit
        ''' state are skipped.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim countEntry As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    countEntry = countEntry + 1
                End If
            Next
            Return countEntry
        End Function
#End Region

#Region " GetEntryCount (SendMode) "
        Public Function GetEntryCount(CountSendMode As String) As Integer
            ' In VB, comparing a String to Nothing with = is also True for an empty string, so
            ' both checks cover the empty case and an empty send mode always counts 0.
            If CountSendMode = Nothing OrElse "".Equals(CountSendMode) Then
                Return 0
            End If
            Dim countEntry As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    ' Case-sensitive match against each registered entry's send mode. For example,
                    ' registered entries with modes A, B, A and the argument A give 2.
                    If CountSendMode.Equals(Me.Item(i).SendConfiguration.AddressInfo.SendMode) Then
                        countEntry = countEntry + 1
                    End If
                End If
            Next
            Return countEntry
        End Function
#End Region

#Region " IsError "
        ''' <summary>
        ''' Stops at the first entry that reports an error; an empty collection returns False.
        ''' </summary>
        Public Function IsError() As Boolean
            Dim lngLoop As Long
            For lngLoop = 0 To Me.Count - 1
                If Me(lngLoop).IsError = True Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region 'IsError

#Region " IsEdited "
        ''' <summary>
        ''' Stops at the first entry that reports an edit; an empty collection returns False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Dim lngLoop As Long
            For lngLoop = 0 To Me.Count - 1
                If Me(lngLoop).IsEdited = True Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region 'IsEdited

#Region " ItemByAbbrNo "
        ''' <summary>
        ''' Linear search that returns the first entry whose AbbrNo equals key, or Nothing when none
        ''' matches. The key must not be Nothing, since Equals is called on it.
        ''' </summary>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                Dim lngLoop As Long
                For lngLoop = 0 To Me.Count - 1
                    If key.Equals(Me(lngLoop).AbbrNo) = True Then
                        Return Me(lngLoop)
                    End If
                Next
                Return Nothing
            End Get
        End Property
#End Region 'ItemByAbbrNo

#Region " VersionKey "
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV70"
        End Function
#End Region

#Region " Clone "
        ''' <summary>
        ''' Returns the same result as Copy, typed as Object.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Copy()
        End Function
#End Region

#Region " GetObjectData "
        Public Sub GetObjectData(
             ByVal info As System.Runtime.Serialization.SerializationInfo,
             ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData

            ' Only the serialized type is recorded; no member values are added to info.
            info.SetType(GetType(CAbbrCollection))

        End Sub
#End Region

#Region " Déq[ "
        ''' <summary>
        ''' Equal to Count, the number of entries in the list.
        ''' </summary>
        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            Return Count()
        End Function
#End Region

#Region "SMIME数を返す"
        ''' <summary>
        ''' SMIME数を返す(漏えい防止)
        ''' </summary>
        ''' <returns>SMIME数</returns>
        ''' <remarks></remarks>
        Function GetSmimeDataCount() As Integer
            Dim SmimeCount As Integer = 0
            ' Each entry counts at most once. CertificationData is checked first, and
            ' SmimeSetting.CertData only when the first is Nothing or empty. For example, entries
            ' with (cert, none), (none, cert), (cert, cert) and (none, none) give 3.
            For Each objAbbr As CAbbr In List

                If ((objAbbr.SendConfiguration.AddressInfo.CertificationData IsNot Nothing) _
                   AndAlso (objAbbr.SendConfiguration.AddressInfo.CertificationData.Length > 0)) Then
                    SmimeCount = SmimeCount + 1
                ElseIf ((objAbbr.SendConfiguration.AddressInfo.SmimeSetting.CertData IsNot Nothing) _
                   AndAlso (objAbbr.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0)) Then
                    SmimeCount = SmimeCount + 1
                End If
            Next objAbbr

            Return SmimeCount
        End Function
#End Region

#Region "Property"
        Public Property ItemFailedCount As Integer
            Set(value As Integer)
                myItemFailedCount = value
            End Set
            Get
                Return myItemFailedCount
            End Get
        End Property
#End Region

    End Class 'CAbbrCollection

End Namespace 'DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address
