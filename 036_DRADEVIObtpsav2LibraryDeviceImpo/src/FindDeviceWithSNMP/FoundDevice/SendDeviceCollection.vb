' Keeps an ordered list of SendDeviceInfo objects, with a lookup by IP address and a filter for
' items flagged as targets. Items are stored by reference, so a filtered result shares its objects
' with the original list.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.FoundDevice.Info

Namespace FindDeviceWithSNMP.FoundDevice
#Region " Using "
#End Region
    Public Class SendDeviceCollection
        Inherits CollectionBase

        '------------------------------------------------------------------------------------------
        '送信対象デバイスを追加する
        '------------------------------------------------------------------------------------------
        Public Sub Add(ByVal objSendDevice As SendDeviceInfo)
            Me.List.Add(objSendDevice)
        End Sub
        '------------------------------------------------------------------------------------------
        '指定したINDEXに送信対象デバイスを挿入する
        '------------------------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal objSendDevice As SendDeviceInfo)
            Me.List.Insert(index, objSendDevice)
        End Sub
        '------------------------------------------------------------------------------------------
        '指定したINDEXに送信対象デバイスを返す
        '------------------------------------------------------------------------------------------
        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As SendDeviceInfo
            Get
                ' The index must be between 0 and Count minus 1; otherwise the underlying list
                ' throws ArgumentOutOfRangeException.
                Return CType(Me.List.Item(intIndex), SendDeviceInfo)
            End Get
        End Property

        'Input:_IPAddress
        'Return: True or False
        Public Function HaveIP(ByVal _IPAddress As String) As Boolean
            Dim i As Integer

            ' Scans in insertion order and returns at the first match. The comparison is on the
            ' exact stored text, so an address with extra spaces or leading zeros does not match.
            ' An empty collection returns False.
            For i = 0 To Me.List.Count - 1
                If _IPAddress = CType(Me.List.Item(i), SendDeviceInfo).IPAddress Then
                    Return True
                End If
            Next

            Return False
        End Function

        Public Function GetTargetDeivce() As SendDeviceCollection
            Dim i As Integer
            Dim rtnCollection As SendDeviceCollection
            rtnCollection = New SendDeviceCollection
            ' Order is kept and no copies are made, so changing a field on a returned item also
            ' changes it here. With no flagged item the result is an empty collection, not
            ' Nothing.
            For i = 0 To Me.Count - 1
                If Me(i).IsTargetDeivce = True Then
                    rtnCollection.Add(Me(i))
                End If
            Next i
            Return rtnCollection

        End Function
    End Class
End Namespace
