' A typed, ordered collection of CTargetIp built on CollectionBase's internal list, so callers and
' XmlSerializer deal in CTargetIp items. Copy and Equals walk the items in index order and rely on
' CTargetIp's own Copy and Equals.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' Collection(Listを繰る) 
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.Network.Parameter")> Public Class CTargetIpList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Reads cast the stored object back to CTargetIp. Index bounds are checked by the
        ''' underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTargetIp
            Get
                Return CType(Me.List(index), CTargetIp)
            End Get
            Set(ByVal value As CTargetIp)
                Me.List(index) = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

        Public Function Add(ByVal value As CTargetIp) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through the list's Object.Equals, which CTargetIp does
        ''' not override. They therefore find an item only by reference, never by equal field
        ''' values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTargetIp) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetIp)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTargetIp)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTargetIp) As Boolean
            ' If value is not of type CTargetIp, this will return false.
            Return Me.List.Contains(value)
        End Function


        ''' <summary>
        ''' Each item is deep-copied through CTargetIp.Copy, so the new list shares no CTargetIp
        ''' instances with this one. An empty list yields an empty list.
        ''' </summary>
        Public Function Copy() As CTargetIpList
            Dim objInfo As CTargetIpList = New CTargetIpList
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy())
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Order-sensitive. For example, lists [A, B] and [B, A] with A and B different return
        ''' False at i = 0.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetIpList) As Boolean
            If (objInfo Is Nothing) Then Return False
            ' Comparing counts first keeps the loop below from indexing past the end of the
            ' shorter list.
            If (objInfo.Count <> Me.Count) Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Compares by field values through CTargetIp.Equals; Me.Item(i) must not be
                ' Nothing.
                If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then Return False
            Next

            Return True
        End Function


    End Class
End Namespace
