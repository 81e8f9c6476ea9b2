' Converts program key lists and single program keys from v422 to v30 through the v31 model. Each
' Convert overload runs the v422-to-v31 converter first and returns what the v31-to-v30 converter
' makes of its result, with no field mapped here.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V422toV30.Address
Public Class CProgramKey

    ''' <summary>
    ''' V30 プログラムキーリストを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元プログラムキーリスト(v422)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV422.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
        ' プログラムキーリスト
        Dim newInfoV31 As New v3.DataObjectV31.Device.Address.CProgramKeyCollection
        newInfoV31 = v4.DataConvertV422.UnityToUnity.V422toV31.Address.CProgramKey.Convert(sourceList)
        Return v4.DataConvertV422.UnityToUnity.V31toV30.Address.CProgramKey.Convert(newInfoV31)

    End Function
    ''' <summary>
    ''' V30 プログラムキーを変換する
    ''' </summary>
    ''' <param name="source">変換元プログラムキー(v422)</param>
    ''' <returns>変換先プログラムキー(v30)</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As v4.DataObjectV422.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey

        ' The v31 program key is only a hand-off; any change to how keys map belongs in the two
        ' converters called here.
        Dim newInfoV31 As v3.DataObjectV31.Device.Address.CProgramKey
        newInfoV31 = v4.DataConvertV422.UnityToUnity.V422toV31.Address.CProgramKey.Convert(source)
        Return v4.DataConvertV422.UnityToUnity.V31toV30.Address.CProgramKey.Convert(newInfoV31)

    End Function

End Class
End Namespace
