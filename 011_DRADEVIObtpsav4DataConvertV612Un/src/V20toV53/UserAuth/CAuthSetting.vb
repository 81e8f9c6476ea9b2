' Converts authentication management settings and Active Directory domain info from the V2.0 data
' model to V5.3 by chaining three stage converters: V2.0 to V2.3, then V2.3 to V3.0, then V3.0 to
' V5.3. Each method keeps no state between calls. The intermediate V2.3 and V3.0 objects live only
' for one call, and the caller sees just the final V5.3 result.
Option Strict On

Imports System.Runtime.InteropServices.Marshal
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V20toV53.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証機能管理設定の変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            Dim oPreSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting = source
            ' The V2.3 and V3.0 destinations start as Nothing and are only placeholder arguments
            ' for the stage calls; what flows onward is each stage's return value.
            Dim oPreSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim oPreDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Dim oDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

            ' V2.0→V2.3
            oPreDest = V23toV30.UserAuth.CAuthSetting.ConvertItem(V20toV23.UserAuth.CAuthSetting.ConvertItem(oPreSource, oPreSourceV23), oDest)

            ' V3.X→V5.3
            Return (V30toV53.UserAuth.CAuthSetting.ConvertItem(oPreDest, dest, IsMonochrome))

        End Function

        ''' <summary>
        ''' [Auth]:활성 디렉터리 설정한 정보의 리스트의 변환을 실시한다.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim oPreSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim oPreSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim oPreDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim oDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            ' The inner call runs first, V2.0 to V2.3, and its result is fed straight into the
            ' V2.3 to V3.0 stage.
            oPreDest = V23toV30.UserAuth.CAuthSetting.ConvertList(V20toV23.UserAuth.CAuthSetting.ConvertList(oPreSource, oPreSourceV23), oDest)

            ' Only this last stage receives the caller's dest. IsMonochrome is passed only to the
            ' final item stage in ConvertItem; this list path takes no such flag.
            Return (V30toV53.UserAuth.CAuthSetting.ConvertList(oPreDest, dest))
        End Function

    End Class
End Namespace
