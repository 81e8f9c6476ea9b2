' Converts V345 program key entries to V66, either singly or as a collection that keeps every
' entry in source order. Each entry is a new V66 object set to defaults and then filled by
' CTransferByReflection.Transfer. After the transfer, the edit flag is replaced by the value
' mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DefAdrsV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DefEnumV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports SrcAdrsV345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports SrcEnumV345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace V345toV66.Address

    ''' <summary>
    ''' アドレス帳クラスの変換クラス(V3.4V5-V5からV66へ)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' V66クラスの変換設定(コレクション)
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As SrcAdrsV345.CProgramKeyCollection) As DefAdrsV66.CProgramKeyCollection
            Dim conv As New DefAdrsV66.CProgramKeyCollection
            Dim sourceObj As SrcAdrsV345.CProgramKey
            For Each sourceObj In sourceList
                conv.Add(CProgramKey.Convert(sourceObj))
            Next
            Return conv
        End Function

        ''' <summary>
        ''' V66クラスの変換設定(アイテム)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As SrcAdrsV345.CProgramKey) As DefAdrsV66.CProgramKey
            Dim obj As Object
            Dim dist As New DefAdrsV66.CProgramKey
            ' Defaults are set first, so members that Transfer leaves alone still hold V66 default
            ' values.
            dist.SetDefault(True)
            obj = dist
            ' dist and obj refer to the same instance, so members Transfer sets through obj show
            ' on dist.
            CTransferByReflection.Transfer(source, obj)
            ' Assigned after Transfer so the mapped flag overrides anything the transfer wrote to
            ' EditFlag.
            dist.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dist
        End Function

    End Class

End Namespace
