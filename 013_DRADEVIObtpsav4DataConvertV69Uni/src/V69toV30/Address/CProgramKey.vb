' Converts V69 program keys, singly or as a list, to V30 in two hops. The V69toV31 Convert
' produces a V31 intermediate, and the V31toV30 Convert builds the V30 result from it.
Namespace V69toV30.Address
    ''' <summary>
    ''' プログラムキー
    ''' </summary>
    Public Class CProgramKey

#Region "プログラムキー"
        ''' <summary>
        ''' プログラムキーリスト宛先情報コピー V69⇒V30
        ''' </summary>
        ''' <param name="sourceList">移動元プログラムキーリスト</param>
        ''' <returns>変換先プログラムキーリスト</returns>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV69.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim _V31List As New v3.DataObjectV31.Device.Address.CProgramKeyCollection()
            _V31List = UnityToUnity.V69toV31.Address.CProgramKey.Convert(sourceList)
            Return v4.DataConvertV69.UnityToUnity.V31toV30.Address.CProgramKey.Convert(_V31List)
        End Function
        ''' <summary>
        ''' プログラムキー宛先情報コピー V69⇒V30
        ''' </summary>
        ''' <param name="source">移動元プログラムキー</param>
        ''' <returns>変換先プログラムキー</returns>
        Public Shared Function Convert(ByVal source As v4.DataObjectV69.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
            ' No destination is passed at either hop, so the returned V30 program key comes
            ' entirely from the V31toV30 converter's output for the V31 intermediate.
            Dim _V31 As v3.DataObjectV31.Device.Address.CProgramKey = UnityToUnity.V69toV31.Address.CProgramKey.Convert(source)
            Return v4.DataConvertV69.UnityToUnity.V31toV30.Address.CProgramKey.Convert(_V31)
        End Function
#End Region
    End Class
End Namespace
