' Holds a packet filter check record for XML serialization: two counts kept as text and a list of
' integer indexes. Copy produces an independent duplicate of the record.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(TypeName:="PacketFilterDataCheck")> _
    Public Class CPacketFilterDataCheck

#Region " Field "
        Private myTotalCount As String
        Private myArraySize As String
        Private myIndexList As List(Of Integer)
#End Region

#Region " Property "
        Public Property TotalCount() As String
            Get
                Return myTotalCount
            End Get
            Set(ByVal Value As String)
                myTotalCount = Value
            End Set
        End Property

        Public Property ArraySize() As String
            Get
                Return myArraySize
            End Get
            Set(ByVal Value As String)
                myArraySize = Value
            End Set
        End Property

        Public Property IndexList() As List(Of Integer)
            Get
                Return myIndexList
            End Get
            Set(ByVal value As List(Of Integer))
                ' Assigning appends each item of the given list to the list already held, so
                ' earlier entries stay and the held list instance is never replaced; for example,
                ' holding {1} and assigning {2, 3} gives {1, 2, 3}.
                For Each item As Integer In value
                    myIndexList.Add(item)
                Next
            End Set
        End Property
#End Region


        Public Sub New()

            myIndexList = New List(Of Integer)

            myTotalCount = ""
            myArraySize = ""
            myIndexList = New List(Of Integer)

        End Sub

        Public Function Copy() As CPacketFilterDataCheck
            Dim objInfo As New CPacketFilterDataCheck

            objInfo.ArraySize = Me.ArraySize
            objInfo.TotalCount = Me.TotalCount

            ' The new object's own list is filled item by item, so changing either list afterwards
            ' leaves the other unchanged.
            For i As Integer = 0 To Me.IndexList.Count - 1
                objInfo.IndexList.Add(Me.IndexList(i))
            Next
            Return objInfo
        End Function
    End Class

End Namespace
