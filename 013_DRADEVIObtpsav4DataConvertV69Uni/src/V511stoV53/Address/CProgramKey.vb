' Converts program key entries from V511s to V53 objects. The list overload converts every entry
' in order. The item overload sets V53 defaults, copies matching properties by reflection through
' CTransferByReflection, then assigns EditFlag via GetEditFlag so that it overrides any copied
' value.
Option Strict Off
Option Explicit On
Namespace V511stoV53.Address

''' <summary>プログラムキー一覧の変換クラス</summary>
''' <remarks></remarks>
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As _
                DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKeyCollection) As  _
                DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection
        ' No entry is filtered out, so the result has the same count and order as sourceList.
        For Each item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(item))
        Next
        Return destList
    End Function

    ''' <summary>1プログラムキー内容を変換します。</summary>
    ''' <param name="source">変換元 プログラムキー</param>
    ''' <returns>変換後 プログラムキー</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey
        '初期値セット.
        dest.SetDefault(True)

        '自動的に異なる名前のプロパティは自動処理させる.
        Dim destObject As Object = dest
        CTransferByReflection.Transfer(source, destObject)

        '個別に異なるもの.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class

End Namespace
