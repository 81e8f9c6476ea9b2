' Converts V30 CAbbr address entries to the V41 model by forwarding each public call to the CAbbr
' converter in the DataConvertV41 library's V30toV41.Address namespace, adding no conversion logic
' of its own. CreateCollection, MoveCollection and ConvertItem pass their arguments through
' unchanged and return the delegate's result. The private IsEnableSendMode reads an entry's send
' mode and reports whether it is registered.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address

Namespace V30toV41.Address
    Public Class CAbbr
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コレクション作成
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.Address.CAbbr.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' 移行
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換後コレクション</param>
        ''' <param name="intStartIndex">開始している開始位置</param>
        ''' <returns>処理件数</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef here and is passed on ByRef, so if the delegate replaces the list,
            ' the caller's variable sees the new one.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Fax From SMTP Files Folderの除外判定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>対象 True</returns>
        Private Overloads Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As Boolean
            ' Only a send mode of NotRegistered yields False; every other mode counts as enabled.
            Select Case source.WhatIsMySendMode()
                Case CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' アイテム個別処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後</param>
        ''' <returns>変換後</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr
            ' dest is forwarded by reference, so a target the delegate creates also reaches the
            ' caller's variable.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
