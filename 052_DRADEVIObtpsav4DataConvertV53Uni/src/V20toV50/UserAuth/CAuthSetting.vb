' Converts user-authentication settings from the v2 data objects to the v5.0 data objects by
' running them through three conversion stages in a fixed order: v2.0→v2.3, then v2.3→v3.0, then
' v3.0→v5.0. ConvertItem handles the whole settings object, and ConvertList handles one Active
' Directory domain entry. The two earlier stages are called with Nothing as their destination. The
' caller's dest is handed only to the final v5.0 stage, and that stage's result is returned
' unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V20toV50.UserAuth
    Public Class CAuthSetting

#Region "ConvertItem"

        ''' <summary>
        ''' データオブジェクト変換
        ''' </summary>
        ''' <param name="source">v4.1.X CAuthSetting</param>
        ''' <param name="dest">v5.0 CAuthSetting[out]</param>
        ''' <returns>v5.0 CAuthSetting</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting _
            , _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting _
        ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
            Dim mObj4 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' The inner call runs first, so the v2.3 object it returns feeds the v3.0 stage. Both
            ' earlier stages receive Nothing rather than the caller's dest.
            mObj3 = V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                    V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)
            ' dest is forwarded only here, so any existing v5.0 object the caller supplies meets
            ' only v3.0 data, never the raw v2 source.
            mObj4 = V30toV50.UserAuth.CAuthSetting.ConvertItem(mObj3, dest)
            Return mObj4
        End Function

#End Region

#Region "ConvertList"

        ''' <summary>
        ''' データオブジェクトリスト項目変換
        ''' </summary>
        ''' <param name="source">v4.1.X CActiveDirectoryDomainInfo</param>
        ''' <param name="dest">v5.0 CActiveDirectoryDomainInfo[out]</param>
        ''' <returns>v5.0 CActiveDirectoryDomainInfo</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            , _
            ByRef dest As CActiveDirectoryDomainInfo _
        ) As CActiveDirectoryDomainInfo
            Dim mObj4 As CActiveDirectoryDomainInfo
            Dim mObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' This follows the same chain as ConvertItem but works on a single domain-info entry
            ' instead of the whole CAuthSetting.
            mObj3 = V23toV30.UserAuth.CAuthSetting.ConvertList( _
                    V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing)
            mObj4 = V30toV50.UserAuth.CAuthSetting.ConvertList(mObj3, dest)
            Return mObj4
        End Function

#End Region

    End Class
End Namespace
