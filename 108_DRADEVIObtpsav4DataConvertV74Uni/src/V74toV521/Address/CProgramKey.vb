' Converts V74 program key entries into V521 ones, either a whole collection or one item at a
' time. Each item is reset to defaults, filled by CTransferByReflection.Transfer from the source,
' and then given the edit flag mapped by CCommon.GetEditFlag.
Option Explicit On
Option Infer Off

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address

Namespace V74toV521.Address
Public Class CProgramKey

#Region "@オーバーロードファンクション Convert()"

    ''' <summary>
    '''変数コピー
    ''' </summary>
    ''' <param name="sourceList">コピー元リスト</param>
    Public Shared Overloads Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection
        Dim destCollection As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection()

        For Each list As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey In sourceList
            destCollection.Add(Convert(list))
        Next

        Return destCollection
    End Function

    ''' <summary>
    '''変数コピー
    ''' </summary>
    ''' <param name="source">コピー元</param>
    Public Shared Overloads Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey
        Dim Ret As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey
        Ret.SetDefault(True)
        ' Defaults are set first so members the transfer does not write keep their default values.
        ' The edit flag is assigned after the transfer so the mapped value is the one that
        ' remains.
        CTransferByReflection.Transfer(source, CObj(Ret))
        Ret.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV521.Common.CCommon.GetEditFlag(source.EditFlag)

        Return Ret
    End Function

#End Region

End Class
End Namespace
