Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV66.Common
Namespace V50toV66.Address
    ''' <summary>
    ''' Maps CProgramKey entries from 5.0 to 6.6 one to one. The result has the same count and order
    ''' as the source.
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' Convert from V5.0 Collection to Current Collection.
        ''' </summary>
        ''' <param name="sourceList">Collection of source model (ver5.0)</param>
        ''' <returns>Collection of Current</returns>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(sourceItem))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Convert from V5.0 Data to Current Data (Default).
        ''' </summary>
        ''' <param name="source">CProgramKey of V5.0</param>
        ''' <returns>Converted CProgramKey(Current)</returns>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey
            Dim destItem As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey
            destItem.SetDefault(True)
            ' Transfer takes its target ByRef as Object, which Option Strict On does not allow for
            ' a CProgramKey variable. destItem is returned, so the target has to be filled in
            ' place.
            Dim o As Object = destItem
            ' Transfer Method
            ' 送り先オブジェクトからナビゲーションするためByRef指定が前提となる
            ' Note : 元プロパティが参照型かつ nothing の時に送り先に対する初期化
            '        がスキップされない実装のため、上記初期化が必要（2010.01.20  2010 Phase3.0 ）
            CTransferByReflection.Transfer(source, o)

            ' Set after Transfer so the mapped 6.6 flag replaces anything copied by reflection.
            destItem.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return destItem

        End Function

    End Class
End Namespace
