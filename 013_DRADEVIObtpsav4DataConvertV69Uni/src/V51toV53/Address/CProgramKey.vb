' Converts V51 program key entries into V53 entries. The collection overload converts each source
' entry in order, with no filtering. Each entry is given defaults with SetDefault(True), filled
' from the source by CTransferByReflection.Transfer, and then has its edit flag mapped through
' CCommon.GetEditFlag.
Option Strict Off
Option Explicit On 

Imports DataObjectV51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V51toV53.Common
Namespace V51toV53.Address
    Public Class CProgramKey
        '''--------------------------------------------------------------------------------
        ''' <summary>
        '''     Program Key情報を変換し、古いバージョンの情報と置き換え更新します。
        ''' </summary>
        ''' <param name="sourceList">
        '''     [in] 変換元データ
        ''' </param>
        ''' <returns>
        '''     変換後データ
        ''' </returns>
        '''--------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CProgramKeyCollection) As DataObjectV53.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV53.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV51.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CProgramKey) As DataObjectV53.Device.Address.CProgramKey
            Dim dest As New DataObjectV53.Device.Address.CProgramKey

            'ベースクラスにKeyNoを定義しておくことに
            'よる初期化関係のエラー対応
            dest.SetDefault(True)

            'コピー処理
            CTransferByReflection.Transfer(source, CObj(dest))
            ' Assigned after the transfer, so the mapped flag replaces whatever value the
            ' reflection copy put in EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
