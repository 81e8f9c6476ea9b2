' Typed list of CDevice objects built on CollectionBase: the indexer and the Add, IndexOf, Insert,
' Remove and Contains methods cast to or from CDevice and forward to the inner List. Copy and
' Equals work element by element through each device's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV612

    ''' <summary>
    ''' デバイスの情報一覧
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                Return CType(Me.List(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CDevice) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CDevice) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDevice)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDevice) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Adds each device's Copy to a new list in the same order, so indexes are kept.
        ''' </summary>
        Public Function Copy() As CDeviceList
            Dim oDeviceList As CDeviceList = New CDeviceList()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                oDeviceList.Add(Me.Item(i).Copy())
            Next
            Return oDeviceList
        End Function

        ''' <summary>
        ''' Nothing or a different Count gives False. Otherwise items are compared pairwise by
        ''' index, so the same devices in another order are not equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean
            Dim i As Integer
            Dim objDevice As CDeviceList = objInfo
            If objDevice Is Nothing Then
                Return False
            End If
            If objDevice.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Me.Count - 1
                If Not objDevice.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
