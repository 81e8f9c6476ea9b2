Imports DRADEVIO.bt.psa.v3

Namespace V31toV30.Address
''' <summary>
''' クラス名:CProgramKey
''' 
''' ProgramKeyクラスのバージョン
''' 変更履歴	3.0    2010.11.10
''' </summary>
''' <remarks></remarks>
Public Class CProgramKey
    ''' <summary>
    ''' CProgramKey.Convertメソッド
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV31.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection
        ' Both overloads forward unchanged to the v3 program key converter, which holds all of the
        ' mapping.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList)
    End Function
    ''' <summary>
    ''' CProgramKey.Convertメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV31.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey
        Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source)
    End Function

End Class
End Namespace
