Namespace V40toV23.Admin

    Public Class CIPFiltering

#Region "【関数】CIPFilteringオブジェクト生成"
        ''' <summary>
        ''' CIPFilteringオブジェクト生成
        ''' </summary>
        ''' <param name="source">移送元</param>
        ''' <param name="dest">移送先</param>
        ''' <returns>生成されたCIPFiltering</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' The first stage gets Nothing; the caller's dest reaches only the second stage, and
            ' the object that stage returns is the result.
            Dim tmpV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim tmpDestData As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            tmpV30Data = V40toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            tmpDestData = V30toV23.Admin.CIPFiltering.ConvertItem(tmpV30Data, dest)

            Return tmpDestData

        End Function
#End Region

#Region "【関数】CFilteringAddressRangeコレクション生成"
        ''' <summary>
        ''' CFilteringAddressRangeコレクション生成
        ''' </summary>
        ''' <param name="sourceList">移送元</param>
        ''' <returns>生成されたコレクション</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Takes one CFilteringAddressRange and returns one. There is no destination argument,
            ' so the second stage always supplies the result object.
            Dim tmpV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim tmpDestData As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            tmpV30Data = V40toV30.Admin.CIPFiltering.ConvertList(sourceList)
            tmpDestData = V30toV23.Admin.CIPFiltering.ConvertList(tmpV30Data)

            Return tmpDestData

        End Function
#End Region

    End Class

End Namespace
