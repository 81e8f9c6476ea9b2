' Converts user authentication settings and Active Directory domain info from V20 to V60 by
' nesting the V20 to V23, V23 to V30 and V30 to V60 converters, with the innermost call running
' first. The intermediate stages receive Nothing as their destination. The caller's ByRef dest,
' and IsMonochrome for ConvertItem, reach only the last stage.
Imports TO_V60 = DRADEVIO.bt.psa.v4
Imports TO_V20 = DRADEVIO.bt.psa.v2
Imports TO_V23 = DRADEVIO.bt.psa.v2
Imports TO_V30 = DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V20toV60.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        '''     A20 -> A31に変換する
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <param name="dest">返還されるオブジェクト</param>
        ''' <remarks>
        ''' 1.※クラス生成時に、部数管理を使用にしておいてください。
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As TO_V20.DataObject.Device.UserAuth.CAuthSetting, _
         ByRef dest As TO_V60.DataObjectV60.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As TO_V60.DataObjectV60.Device.UserAuth.CAuthSetting
            ' IsMonochrome affects only the V30 to V60 step; the V20 to V23 and V23 to V30 steps
            ' convert without it.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CAuthSetting.ConvertItem( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem( _
            source, Nothing), Nothing), dest, IsMonochrome)

        End Function

        ''' <summary>
        ''' A20 -> A31に変換する
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <param name="dest">返還されるオブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As TO_V20.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
          ByRef dest As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Source, dest and result are each a single CActiveDirectoryDomainInfo, and the three
            ' stages pass that one object along.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CAuthSetting.ConvertList( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList( _
            source, Nothing), Nothing), dest)

        End Function

    End Class

End Namespace
