' Turns V345 program-key objects into new V521 ones: the collection overload creates an empty V521
' collection and adds the result of the item overload for each source entry in order, and the item
' overload builds each target by setting its defaults, copying members by reflection and then
' remapping the edit flag.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Namespace V345toV521.Address
    Public Class CProgramKey

        ''' <summary>
        ''' プログラムキー省略オブジェクトを変換する。
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換先データ。新規にインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection
            '転送インスタンスを作成
            Dim res As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection
            For Each targetBase As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKey In sourceList
                res.Add(Convert(targetBase))
            Next
            Return res
        End Function

        ''' <summary>
        ''' プログラムキー省略オブジェクトを変換する。
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換先データ。新規にインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey
            Dim objTarget As Object
            '転送インスタンスを作成
            Dim target As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey
            '上記で入れることの初期変数を設定する
            target.SetDefault(True)

            objTarget = target
            CTransferByReflection.Transfer(source, objTarget)

            ' Set after Transfer so the flag mapped by GetEditFlag replaces whatever value the
            ' reflection copy left in EditFlag.
            target.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V345toV521.Common.CCommon.GetEditFlag(source.EditFlag)

            '変換データオブジェクトを呼び出し元に返す
            Return target
        End Function
    End Class
End Namespace
