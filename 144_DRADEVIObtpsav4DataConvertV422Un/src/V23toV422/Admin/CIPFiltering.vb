' Converts V2.3 IP filtering settings and address ranges to V4.2.2 objects by running each through
' the V23toV30 converter and then the V30toV422 converter. The class keeps no state, and each
' method returns whatever the second stage returns.
Namespace V23toV422.Admin
''' <summary>
''' UnityV2.3のIPフィルタリングマネージャークラスからUnityV4.2.2 IPフィルタリングクラスへのデータ変換を行うクラス
''' </summary>
''' <remarks></remarks>
Public Class CIPFiltering

    ''' <summary>
    ''' UnityV2.3のIPフィルタリングを別のバージョンのクラスへコピー
    ''' </summary>
    ''' <param name="source">変換元のUnityV2.3のIPフィルタリングインターフェース</param>
    ''' <param name="dest">変換先のUnityV4.2.2のIPフィルタリングクラス</param>
    ''' <returns>変換先のUnityV4.2.2のIPフィルタリングクラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V4.DataObjectV422.Device.AdminSetting.Network.CIPFiltering) As V4.DataObjectV422.Device.AdminSetting.Network.CIPFiltering

        ' Intermediate V3.0 IP filtering setting passed from stage one to stage two.
        Dim objCIPFilteringSetting As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        ' Set to Nothing and given to stage one as its destination, so stage one receives no
        ' existing V3.0 object; the caller's dest goes only to stage two.
        Dim objDefault As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing

        'V23toV30
        objCIPFilteringSetting = V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, objDefault)

        'V30toV422
        Return V4.DataConvertV422.UnityToUnity.V30toV422.Admin.CIPFiltering.ConvertItem(objCIPFilteringSetting, dest)

    End Function

    ''' <summary>
    ''' UnityV2.3のCFilteringAddressRangeをUnityV4.2.2のCFilteringAddressRangeへコピー
    ''' </summary>
    ''' <param name="source">変換元のUnityV2.3のCFilteringAddressRange</param>
    ''' <returns>UnityV4.2.2のCFilteringAddressRange</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V4.DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Unlike ConvertItem, both stages here take only a source, so each stage creates the
        ' address range object it returns, and the caller supplies no destination.
        Dim objCFilterIPAddressRangeList As V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        'V23toV30
        objCFilterIPAddressRangeList = V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

        'V30toV422
        Return V4.DataConvertV422.UnityToUnity.V30toV422.Admin.CIPFiltering.ConvertList(objCFilterIPAddressRangeList)
    End Function
End Class
End Namespace
