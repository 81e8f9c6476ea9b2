' Converts V69 group abbreviated addresses, singly or as a list, to V30 in two hops. The V69toV31
' Convert produces a V31 object or list, and the V31toV30 Convert turns that into the V30 result.
Namespace V69toV30.Address
    ''' <summary>
    ''' グループ短縮宛先
    ''' </summary>
    Public Class CGroupAbbr

#Region "グループ短縮宛先"
        ''' <summary>
        ''' グループ短縮宛先リスト宛先情報コピー V69⇒V30
        ''' </summary>
        ''' <param name="sourceList">移動元グループ短縮宛先リスト</param>
        ''' <returns>変換先グループ短縮宛先リスト</returns>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV69.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim _V31List As New v3.DataObjectV31.Device.Address.CGroupAbbrCollection()
            _V31List = UnityToUnity.V69toV31.Address.CGroupAbbr.Convert(sourceList)
            Return v4.DataConvertV69.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(_V31List)
        End Function
        ''' <summary>
        ''' グループ短縮宛先情報コピー V69⇒V30
        ''' </summary>
        ''' <param name="source">移動元グループ短縮宛先</param>
        ''' <returns>変換先グループ短縮宛先</returns>
        Public Shared Function Convert(ByVal source As v4.DataObjectV69.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
            ' No destination is passed at either hop, so the returned V30 group comes entirely
            ' from the V31toV30 converter's output for the V31 intermediate.
            Dim _V31 As v3.DataObjectV31.Device.Address.CGroupAbbr = UnityToUnity.V69toV31.Address.CGroupAbbr.Convert(source)
            Return v4.DataConvertV69.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(_V31)
        End Function
#End Region
    End Class
End Namespace
