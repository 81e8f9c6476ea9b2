' Converts program-key entries by creating a defaulted object for each source entry, copying its
' members through CTransferByReflection.Transfer, and then replacing the edit flag with the value
' from Common.CCommon.GetEditFlag. The list overload keeps the count and order of the source
' collection.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace V52toV421.Address
Public Class CProgramKey

#Region "メンバー関数"

    '============================================================================================'
    '概要：プログラムキー機能リスト作成
    '機能：
    '引数：機能リスト
    '戻値：変換後の機能リスト
    '備考：
    '============================================================================================'
    Public Shared Function Convert( _
                  ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection _
                  ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next
        Return destList
    End Function

    '============================================================================================'
    '概要：プログラムキー機能項目変換
    '機能：
    '引数：機能項目
    '戻値：変換後の機能項目
    '備考：
    '============================================================================================'
    Public Shared Function Convert( _
                  ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey _
        ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey

        Dim obj As Object
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey
        dest.SetDefault(True)
        ' obj and dest refer to the same instance, so whatever Transfer writes into obj is read
        ' back through dest.
        obj = dest
        CTransferByReflection.Transfer(source, obj)
        ' The flag is set after Transfer, so the mapped value replaces whatever flag the
        ' reflection copy put in place.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

#End Region

End Class
End Namespace
