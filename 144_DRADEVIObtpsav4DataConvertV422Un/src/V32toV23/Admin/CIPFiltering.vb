' Converts IP address filtering security settings from V32 to V23 by passing them through the
' V32toV30 converter and then the V30toV23 converter of DataConvertV422. ConvertItem handles the
' whole filtering object and fills the caller's dest only in the second hop. ConvertList converts
' the filtering address range parameter on its own.
Imports DataObjectV32=DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV30=DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23=DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV20=DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV422=DRADEVIO.bt.psa.v4.DataConvertV422
Imports DataConvertV23=DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V32toV23.Admin
''' <summary>
''' IPアドレスフィルタリング（セキュリティ）
''' </summary>
''' <remarks></remarks>
Public Class CIPFiltering

    ''' <summary>
    ''' IPアドレスフィルタリング（セキュリティ）
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem( _
            ByVal source As DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) _
            As DataObjectV23.Device.AdminSetting.Network.CIPFiltering

        'V30の構造に変換する
        Dim V30IPFiltering As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = _
            DataConvertV422.UnityToUnity.V32toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
        'V23の構造に変換する
        Return DataConvertV422.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(V30IPFiltering, dest)

    End Function

    ''' <summary>
    ''' Unlike ConvertItem, this method has no destination argument. The result is whatever object
    ''' the V30toV23 ConvertList returns for the V30 intermediate, and the argument is a single
    ''' address range object.
    ''' </summary>
    Public Shared Function ConvertList( _
           ByVal sourceList As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
           As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        'V30の構造に変換する
        Dim V30List As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
            DataConvertV422.UnityToUnity.V32toV30.Admin.CIPFiltering.ConvertList(sourceList)
        Return _
            DataConvertV422.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(V30List)

    End Function

End Class
End Namespace
