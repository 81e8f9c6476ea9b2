' Converts IP filtering settings from the DataObjectV30 model down to the v2.DataObject model by
' routing them through the DataObjectV23 model. The V30toV23 CIPFiltering converter runs first,
' and the V23toV20 CIPFiltering converter produces the final object. The address-range conversion
' follows the same order but has no target object, so its result is always the returned value. No
' state is kept between calls.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network

Namespace V30toV20.Admin
''' <summary>
''' Every member is Shared and the class has no fields.
''' </summary>
Public Class CIPFiltering

#Region "IPFiltering.root"
    ''************************************************************************************
    ''' <summary>
    ''' IPFilterオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">IPFilter(InputFilter/OutputFilter)オブジェクト</param>
    ''' <param name="dest"> IPFilter(InputFilter/OutputFilter)オブジェクト</param>
    ''' <returns>IPFilter(InputFilter/OutputFilter)オブジェクト</returns>
    ''' <history>v2.000  2014.03.18  合併計画対応
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    ''************************************************************************************
    Public Shared Function ConvertItem(ByVal source As psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering

        'CIPFiltering オブジェクト変換
        Dim tmpSource As psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = source
        ' No intermediate object is reused. The V30toV23 step gets Nothing as its target, and its
        ' return value becomes the input to the V23toV20 step.
        Dim tmpDest As psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
        ' The caller's dest is not given to this first step. It is passed ByRef only to the second
        ' step, so if that step assigns a new object to it, the caller's variable points there
        ' afterward.
        tmpDest = v4.DataConvertV65.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(tmpSource, tmpDest)

        '各変換先へ変換処理を行う
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(tmpDest, dest)

    End Function
#End Region

#Region "IPFiltering.InputFilter、IPFiltering.OutputFilter"
    ''' <summary>
    ''' フィルタリング対象IPアドレス範囲一覧変換処理
    ''' </summary>
    ''' <history>v2.000  2014.03.18  合併計画対応
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    Public Shared Function ConvertList(ByVal sourceList As  _
          psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        'FilteringAddressRangeCollection 変換
        Dim tmpResult As psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v4.DataConvertV65.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
        '各変換先へ変換処理実行
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(tmpResult)
    End Function
#End Region
End Class
End Namespace
