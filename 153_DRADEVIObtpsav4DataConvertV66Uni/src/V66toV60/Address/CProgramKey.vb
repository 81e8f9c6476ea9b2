' Converts V66 CProgramKey entries to V60 through the reflection route. Each item gets a new V60
' object set to defaults with SetDefault(True), then CTransferByReflection.Transfer copies from
' the source, and finally EditFlag is mapped through CCommon.GetEditFlag. The collection overload
' does this for every entry in source order, with no filtering.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV60.Common

Namespace V66toV60.Address
    Public Class CProgramKey
        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection"/></param>
        ''' <returns>変換結果クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKeyCollection"/></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection
                                        ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKeyCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKeyCollection

            For Each target As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey In sourceList
                ' An empty source gives an empty collection; otherwise there is one result item
                ' per source item.
                destList.Add(Convert(target))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey"/></param>
        ''' <returns>変換結果クラス<see cref="DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey"/></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey

            ' Defaults go in first so Transfer's values override them. EditFlag is assigned after
            ' Transfer so the mapped flag is the one that stays.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV60.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
