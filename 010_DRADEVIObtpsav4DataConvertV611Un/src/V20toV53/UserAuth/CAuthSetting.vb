' Converts the authentication settings and the Active Directory domain info from the 2020 data
' model to the 5.3 model by chaining three single-step converters. The chain runs 2020→2.3, then
' 2.3→3.0, then 3.0→5.3. The output of each step is the input of the next. Only the last step
' receives the caller's destination object. No state is held between calls, so the two methods can
' be called in any order.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Namespace V20toV53.UserAuth
    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     認証機能設定を変換するクラス </summary>
    ''' <remarks>
    ''' </remarks>
    '''--------------------------------------------------------------------------------
    Public Class CAuthSetting
        '''*******************************************************************************
        ''' <summary>
        '''     認証機能設定のコンバート（Unity2020 → Unity5.3）メソッド </summary>
        ''' <param name="source">   変換元クラス </param>
        ''' <param name="dest">     変換先クラス </param>
        ''' <param name="IsMonochrome">     モノクロモデルフラグ </param>
        ''' <returns>       変換後のクラス </returns>
        ''' <remarks>
        ''' </remarks>
        '''*******************************************************************************
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CAuthSetting
            ' The two intermediate steps get Nothing as their destination, so only the 3.0→5.3
            ' step sees the caller's dest. IsMonochrome goes to that last step only, because the
            ' earlier steps take no model flag. The result is whatever that final step returns.
            Return V30toV53.UserAuth.CAuthSetting.ConvertItem(V23toV30.UserAuth.CAuthSetting.ConvertItem(V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest, IsMonochrome)
        End Function

        '''*******************************************************************************
        ''' <summary>
        '''     アクティブディレクトリドメイン情報のコンバート（Unity2020 → Unity5.3）メソッド </summary>
        ''' <param name="source">         変換元クラス </param>
        ''' <param name="dest">         変換先クラス </param>
        ''' <returns>               変換後のクラス </returns>
        ''' <remarks>
        ''' </remarks>
        '''*******************************************************************************
        Public Shared Function ConvertList(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Uses the same three-step chain as ConvertItem, applied to one domain-info object.
            ' The intermediate steps get Nothing as their destination. The caller's dest is passed
            ' only to the final 3.0→5.3 step.
            Return V30toV53.UserAuth.CAuthSetting.ConvertList(V23toV30.UserAuth.CAuthSetting.ConvertList(V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
