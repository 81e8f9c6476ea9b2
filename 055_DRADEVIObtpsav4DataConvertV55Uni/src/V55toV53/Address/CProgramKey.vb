' Converts V55 program-key records to V53. Each target starts from SetDefault(True), receives its
' values from CTransferByReflection.Transfer, and then gets EditFlag mapped through
' Common.CCommon.GetEditFlag. The list overload does this for every item in source order.
#Region " Option & Import "

Option Strict On
Option Explicit On

Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

#End Region

Namespace V55toV53.Address

    Public Class CProgramKey

#Region " Public Method "

        ''' <summary>
        ''' Program Key のバージョン間のデータ橋渡しメソッドです。
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As V55.Device.Address.CProgramKeyCollection _
                                                ) As V53.Device.Address.CProgramKeyCollection
            Dim result As New V53.Device.Address.CProgramKeyCollection

            For Each sourceItem As V55.Device.Address.CProgramKey In sourceList
                result.Add(Convert(sourceItem))
            Next

            Return result
        End Function

        ''' <summary>
        ''' Program Key のバージョン間のデータ橋渡しメソッドです。
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As V55.Device.Address.CProgramKey _
                                                ) As V53.Device.Address.CProgramKey
            Dim Dest As New V53.Device.Address.CProgramKey
            Dest.SetDefault(True)   '初期値を設定する

            'バージョン依存項目ではない部分をコピーします。

            CTransferByReflection.Transfer(source, CObj(Dest))
            ' Assigned after the transfer, so the mapped flag replaces anything the transfer wrote
            ' to EditFlag.
            Dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return Dest
        End Function

#End Region

    End Class

End Namespace
