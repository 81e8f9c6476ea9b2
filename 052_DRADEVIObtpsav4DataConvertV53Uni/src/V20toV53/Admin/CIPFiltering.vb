' Converts IP-filtering network settings from the v2 data objects to the v5.3 data objects by
' nesting the v2.0→v2.3, v2.3→v3.0 and v3.0→v5.3 converters. ConvertItem converts the whole
' filtering object, and only the last stage receives the caller's dest. ConvertList converts one
' address-range entry and takes no destination at any stage.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V20toV53.Admin
    Public Class CIPFiltering

#Region "ConvertItem"

        ''' <summary>
        ''' データオブジェクト変換
        ''' </summary>
        ''' <param name="source">v4.1.X CIPFiltering</param>
        ''' <param name="dest">unity CIPFiltering[out]</param>
        ''' <returns>unity CIPFiltering</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering _
            , _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering _
        ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

            ' Evaluation runs from the innermost call outwards, and both earlier stages receive
            ' Nothing as destination. The ByRef dest is handed only to the v5.3 converter.
            Dim mObj4 As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering = _
            V30toV53.Admin.CIPFiltering.ConvertItem( _
            V23toV30.Admin.CIPFiltering.ConvertItem( _
            V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

            Return mObj4

        End Function

#End Region

#Region "ConvertList"

        ''' <summary>
        ''' データオブジェクト変換
        ''' </summary>
        ''' <param name="source">v4.1.X CFilteringAddressRange</param>
        ''' <returns>unity CFilteringAddressRange</returns>
        ''' <remarks>1:1</remarks>
        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
        ) As CFilteringAddressRange
            Dim mObj4 As CFilteringAddressRange
            ' Unlike ConvertItem, each stage here takes only the previous result. Every call
            ' yields whatever object its stage returns, with no caller-supplied target.
            mObj4 = V30toV53.Admin.CIPFiltering.ConvertList( _
            V23toV30.Admin.CIPFiltering.ConvertList( _
            V20toV23.Admin.CIPFiltering.ConvertList(source)))
            Return mObj4
        End Function

#End Region

    End Class
End Namespace
