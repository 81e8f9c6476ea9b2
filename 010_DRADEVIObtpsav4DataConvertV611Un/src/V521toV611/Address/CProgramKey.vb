' Converts program key records from V521 to V611 objects without naming any field. Each V611
' object is set to defaults, filled by CTransferByReflection from the V521 object, and then given
' the edit flag mapped by GetEditFlag. The collection overload does this for every record in
' source order, with no filtering.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V521toV611.Common.CCommon
Imports Dev521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports Dev611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DevPara611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter
Imports com = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V521toV611.Address
    ''' <summary>
    ''' お気に入り登録レイアウトデータ変換クラス。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' 登録メンバを変換し、コレクションを作成して戻す。
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクトのコレクション</param>
        ''' <returns>変換後コレクションオブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As Dev521.CProgramKeyCollection) As Dev611.CProgramKeyCollection
            Dim retObj As New Dev611.CProgramKeyCollection
            For Each itemData As Dev521.CProgramKey In sourceList
                retObj.Add(Convert(itemData))
            Next
            Return retObj
        End Function

        ''' <summary>
        ''' 登録メンバを変換する。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function Convert(ByVal source As Dev521.CProgramKey) As Dev611.CProgramKey
            Dim objDest As Object
            Dim dest As New Dev611.CProgramKey
            dest.SetDefault(True)
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            ' 編集フラグを旧バージョン変換用に設定する
            dest.EditFlag = GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
