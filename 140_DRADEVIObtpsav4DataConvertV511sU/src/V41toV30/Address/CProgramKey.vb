' Converts V41 program key data into DataObjectV30 types through two Convert overloads, one for a
' whole collection and one for a single key. Both pass their argument unchanged to
' UnityToUnity.V41toV30.Address.CProgramKey.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V41toV30.Address
    ''' <summary>
    ''' 003 プログラムキーデータを変換する
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' プログラムキーデータの変換処理
        ''' </summary>
        Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CProgramKeyCollection) As CProgramKeyCollection
            ' The delegate is qualified from DRADEVIO down so that the call cannot bind back to
            ' this wrapper class.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.Address.CProgramKey.Convert(sourceList)
        End Function

        ''' <summary>
        ''' プログラムキーデータの変換処理
        ''' </summary>
        Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
            ' The single-key result type is written in full because a bare CProgramKey here names
            ' this class.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.Address.CProgramKey.Convert(source)
        End Function
    End Class
End Namespace
