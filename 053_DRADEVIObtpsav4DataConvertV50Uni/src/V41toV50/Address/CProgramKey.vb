' Converts program key entries from V41 to V50, one at a time or as a collection with one result
' per source, in order. Each entry starts from V50 defaults and receives matching members through
' CTransferByReflection.Transfer. Its edit flag is then replaced by the value
' Common.CCommon.GetEditFlag maps from the source.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address

Namespace V41toV50.Address

Public Class CProgramKey

    ''' <summary>
    ''' CProgramKeyコレクションをコピーする関数
    ''' 宛先は処理の中でインスタンス化する
    ''' </summary>
    ''' <param name="sourceList">元となるCProgramKeyクラスのコレクション</param>
    ''' <returns>CProgramKeyクラスのコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CProgramKeyCollection) As DataObjectV50.Device.Address.CProgramKeyCollection

        Dim destList As New DataObjectV50.Device.Address.CProgramKeyCollection()

        For Each source As DataObjectV41.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CProgramKey) As DataObjectV50.Device.Address.CProgramKey

        Dim dest As New DataObjectV50.Device.Address.CProgramKey()
        ' Defaults are set first so that members the reflection copy does not fill keep their V50
        ' default values.
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))
        '2013.08.28
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Convert = dest

    End Function

End Class

End Namespace
