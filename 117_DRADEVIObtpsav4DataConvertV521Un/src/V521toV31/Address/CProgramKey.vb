' Chains two converters for program-key address data. The V521toV53 converter runs first, and its
' V5.3 result goes straight into the V53-to-V3.1 converter, so the code keeps no state between the
' two stages.
Namespace V521toV31.Address
    ''' <summary>
    ''' V5.2.1のプログラム宛先をV3.1へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' プログラム宛先のコレクションを変換する
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
            ' This is the collection overload. The V5.3 collection built by the first stage exists
            ' only as the argument of the second stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV31.Address.CProgramKey.Convert(V521toV53.Address.CProgramKey.Convert(sourceList))
        End Function

        ''' <summary>
        ''' プログラム宛先を変換する
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
            ' The single-item overload runs the same two stages in the same order.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV31.Address.CProgramKey.Convert(V521toV53.Address.CProgramKey.Convert(source))
        End Function

    End Class
End Namespace
