' Converts V74 program-key objects to V61 ones. The collection overload maps each source item, in
' order, through the single-item overload. That overload fills a defaulted target by reflection
' and then sets the edit flag through CCommon.
Namespace V74toV61.Address

Public Class CProgramKey

    ''' <summary>
    ''' CProgramKeyコレクション変換処理
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns></returns>
    Public Shared Function Convert(sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) As DataObjectV61.Device.Address.CProgramKeyCollection
        Dim dest As New DataObjectV61.Device.Address.CProgramKeyCollection()

        For Each item As DataObjectV74.Device.Address.CProgramKey In sourceList
            dest.Add(Convert(item))
        Next item

        Return dest
    End Function

    ''' <summary>
    ''' CProgramKey変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns></returns>
    Public Shared Function Convert(source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV61.Device.Address.CProgramKey
        Dim dest As Object
        Dim src As New DataObjectV61.Device.Address.CProgramKey()
        src.SetDefault(True)

        'リフレクションデータ移送
        dest = src
        CTransferByReflection.Transfer(source, dest)

        '編集区分変換
        src.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return src
    End Function

End Class

End Namespace
