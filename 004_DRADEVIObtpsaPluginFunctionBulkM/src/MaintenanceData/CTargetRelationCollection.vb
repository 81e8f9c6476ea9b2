' Links a host address to a device index, a data index and a network type, and groups such links
' into nested collections. CTargetRelation is a plain record whose Copy duplicates its four
' fields. CTargetRelationCollection adds lookups by host address, optionally narrowed by network
' type, and hands back copies rather than the stored objects. CTargetRelationCollectionCollection
' holds several such collections and copies them level by level, so a copy of the outer list
' shares no CTargetRelation instance with the original.
Imports DRADEVIO.bt.psa.v2.Plugin.DataConvert
Imports DRADEVIO.bt.psa.v2.DataObject.Device.NS
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v2.ProductInfo

Namespace MaintenanceData
    Public Class CTargetRelation
        Public HostAddress As String
        Public DeviceIndex As Integer
        Public DataIndex As Integer
        Public TypeOfNetwork As v3.DataObjectV30B.CDevice.VLANCase
        ''' <summary>
        ''' Leaves HostAddress as Nothing and both indexes at 0; Copy uses this constructor and
        ''' fills the fields afterwards.
        ''' </summary>
        Public Sub New()

        End Sub
        Public Sub New(ByVal _HostAddress As String, _
                        ByVal _DeviceIndex As Integer, _
                        ByVal _DataIndex As Integer, _
                        ByVal _TypeOfNetwork As v3.DataObjectV30B.CDevice.VLANCase)

            Me.HostAddress = _HostAddress
            Me.DeviceIndex = _DeviceIndex
            Me.DataIndex = _DataIndex
            Me.TypeOfNetwork = _TypeOfNetwork

        End Sub
        ''' <summary>
        ''' Copies field by field; because String is immutable, changing HostAddress or the indexes
        ''' on the copy never affects the original.
        ''' </summary>
        Public Function Copy() As CTargetRelation
            Dim retValue As New CTargetRelation
            retValue.HostAddress = Me.HostAddress
            retValue.DeviceIndex = Me.DeviceIndex
            retValue.DataIndex = Me.DataIndex
            retValue.TypeOfNetwork = Me.TypeOfNetwork
            Return retValue
        End Function
    End Class

    ''' <summary>
    ''' Typed CollectionBase list of CTargetRelation; the host-address lookups below are linear
    ''' scans in insertion order.
    ''' </summary>
    Public Class CTargetRelationCollection
        Inherits CollectionBase
        Public Default Property Item(ByVal Index As Integer) As CTargetRelation
            Get
                Return CType(MyBase.List(Index), CTargetRelation)
            End Get

            Set(ByVal value As CTargetRelation)
                MyBase.List(Index) = value
            End Set
        End Property

        ''' <summary>
        ''' Filters by an exact, case-sensitive String.Equals match and returns copies. For example,
        ''' entries for A, B, A queried with A give a new two-item collection whose changes do not
        ''' reach this one. No match gives an empty collection, and a Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Public ReadOnly Property ItemByHostAddress(ByVal HostAddress As String) As CTargetRelationCollection
            Get
                Dim retValue As New CTargetRelationCollection
                For Each tmpTarget As CTargetRelation In Me.List
                    If HostAddress.Equals(tmpTarget.HostAddress) Then
                        retValue.Add(tmpTarget.Copy)
                    End If
                Next
                Return retValue
            End Get
        End Property

        Public Function Add(ByVal value As CTargetRelation) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' CTargetRelation does not override Equals, so IndexOf, Remove and the
        ''' Contains(CTargetRelation) overload match by reference; a Copy of a stored item is not
        ''' found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTargetRelation) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal Index As Integer, ByVal value As CTargetRelation)
            List.Insert(Index, value)
        End Sub

        Public Sub Remove(ByVal value As CTargetRelation)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTargetRelation) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Stops at the first entry with the same host address and ignores network type; the
        ''' case-sensitive match and Nothing rules of ItemByHostAddress apply here too.
        ''' </summary>
        Public Function Contains(ByVal HostAddress As String) As Boolean
            For Each tmpTarget As CTargetRelation In Me.List
                If HostAddress.Equals(tmpTarget.HostAddress) Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' Both the host address and the network type must match, each compared with Equals.
        ''' </summary>
        Public Function Contains(ByVal HostAddress As String, ByVal typeOfNetwork As v3.DataObjectV30B.CDevice.VLANCase) As Boolean
            For Each tmpTarget As CTargetRelation In Me.List
                If HostAddress.Equals(tmpTarget.HostAddress) AndAlso
                    typeOfNetwork.Equals(tmpTarget.TypeOfNetwork) Then
                    Return True
                End If
            Next
            Return False
        End Function

        '---20130111---------------------------------------ここから
        Public Function GetCount(ByVal HostAddress As String, ByVal typeOfNetwork As v3.DataObjectV30B.CDevice.VLANCase) As Integer
            ' Counts every match instead of stopping at the first. For example, three entries for
            ' one host, two of one network type and one of another, give 2 for the first type and
            ' 1 for the second; no match gives 0.
            Dim retValue As Integer = 0
            For Each tmpTarget As CTargetRelation In Me.List
                If HostAddress.Equals(tmpTarget.HostAddress) AndAlso
                    typeOfNetwork.Equals(tmpTarget.TypeOfNetwork) Then
                    retValue += 1
                End If
            Next
            Return retValue
        End Function
        '---20130111---------------------------------------ここまで

        Public Function Copy() As CTargetRelationCollection
            ' Each element is copied through CTargetRelation.Copy, so the new list holds new
            ' objects in the same order.
            Dim c As New CTargetRelationCollection

            Dim TR As CTargetRelation
            For Each TR In Me.List
                c.Add(TR.Copy)
            Next

            Return c
        End Function
    End Class

    Public Class CTargetRelationCollectionCollection
        Inherits CollectionBase
        Public Default Property Item(ByVal Index As Integer) As CTargetRelationCollection
            Get
                Return CType(MyBase.List(Index), CTargetRelationCollection)
            End Get

            Set(ByVal value As CTargetRelationCollection)
                MyBase.List(Index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CTargetRelationCollection) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CTargetRelationCollection) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal Index As Integer, ByVal value As CTargetRelationCollection)
            List.Insert(Index, value)
        End Sub

        Public Sub Remove(ByVal value As CTargetRelationCollection)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTargetRelationCollection) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copies each inner collection with its own Copy, which in turn copies every relation; a
        ''' Nothing entry makes TRC.Copy throw.
        ''' </summary>
        Public Function Copy() As CTargetRelationCollectionCollection
            Dim c As New CTargetRelationCollectionCollection

            Dim TRC As CTargetRelationCollection
            For Each TRC In Me.List
                c.Add(TRC.Copy)
            Next

            Return c
        End Function
    End Class
End Namespace
