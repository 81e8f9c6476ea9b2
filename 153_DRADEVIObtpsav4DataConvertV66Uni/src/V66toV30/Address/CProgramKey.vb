' Converts program key address entries from V66 to V30, singly or as a collection, by chaining the
' V66-to-V31 and V31-to-V30 converters.
Namespace V66toV30.Address
Public Class CProgramKey

    '----------------------------------------------------------------------
    '機能：	クラスの複製（コレクション）
    '入力：	v4.DataObjectV66.Device.Address.CProgramKeyCollection
    '出力：	v3.DataObjectV30.Device.Address.CProgramKeyCollection
    '----------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV66.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
        Dim destList As New v3.DataObjectV31.Device.Address.CProgramKeyCollection
        ' The whole list is converted to V31 first. It is then handed as one collection to the
        ' V31-to-V30 Convert, whose result is returned unchanged.
        destList = V66toV31.Address.CProgramKey.Convert(sourceList)
        Return V31toV30.Address.CProgramKey.Convert(destList)
    End Function

    '----------------------------------------------------------------------
    '機能：	クラスの複製（シングル）
    '入力：	v4.DataObjectV66.Device.Address.CProgramKey
    '出力：	v3.DataObjectV30.Device.Address.CProgramKey
    '----------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As v4.DataObjectV66.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
        Dim dest As v3.DataObjectV31.Device.Address.CProgramKey
        ' A single entry takes the same two steps, and no fields are set here.
        dest = V66toV31.Address.CProgramKey.Convert(source)
        Return V31toV30.Address.CProgramKey.Convert(dest)
    End Function

End Class
End Namespace
