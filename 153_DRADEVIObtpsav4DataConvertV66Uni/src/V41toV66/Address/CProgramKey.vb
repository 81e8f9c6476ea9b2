' Converts V41 program key entries to V66 ones, singly or as a whole collection in order, with no
' filtering. Each entry starts from V66 defaults, CTransferByReflection.Transfer copies the fields
' onto it, and the edit flag is then mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V41toV66.Common

Namespace V41toV66.Address

    ''' <summary>
    ''' プログラムキーデータ変換クラス
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' データセットからデータセットへのコンバート処理
        ''' </summary>
        ''' <param name="sourceList">変換元データセットリスト</param>
        ''' <returns>変換後データセットリスト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CProgramKeyCollection) As DataObjectV66.Device.Address.CProgramKeyCollection

            ' Every source entry is converted, so the result has one entry per source, and an
            ' empty source gives an empty collection.
            Dim DestList As New DataObjectV66.Device.Address.CProgramKeyCollection()

            For Each source As DataObjectV41.Device.Address.CProgramKey In sourceList
                DestList.Add(Convert(source))
            Next

            Return DestList

        End Function

        ''' <summary>
        ''' データセットからデータセットへのコンバート処理
        ''' </summary>
        ''' <param name="source">変換元データセット</param>
        ''' <returns>変換後データセット</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CProgramKey) As DataObjectV66.Device.Address.CProgramKey

            Dim destObject As Object
            ' Order matters: defaults are set first, Transfer runs second so its values override
            ' them, and EditFlag is set last so the mapped value replaces any flag Transfer wrote.
            Dim dest As New DataObjectV66.Device.Address.CProgramKey()

            ' デフォルトデータセットの取得
            dest.SetDefault(True)

            ' AbbrMainMode,GroupMainMode,EnableCommunicationSetting
            ' トランスファークラスにて設定
            destObject = dest
            CTransferByReflection.Transfer(source, destObject)

            ' EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
