' Converts IP-filtering network settings and filtering address ranges from V34 to V23. Each object
' passes through the V34-to-V30 converter and then the V30-to-V23 converter. The class adds no
' mapping of its own and keeps no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataConvertV345

Namespace V34toV23.Admin
    ''' <summary>
    ''' IPフィルタリング設定用１世代変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' v2 DataObject.Device.AdminSetting.Network.CIPFilteringクラスオブジェクトに変換する
        ''' </summary>
        ''' <param name="source">DataObject.Device.AdminSetting.Network.CIPFilteringオブジェクト</param>
        ''' <param name="dest">v2.CIPFilteringクラスオブジェクト</param>
        ''' <returns>Each Destinationオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, _
                                                ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            ' The V30 target starts empty. The outer call receives the V30 result directly as its
            ' argument, so the inner conversion always finishes before the V23 stage runs.
            Dim v30obj As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' 2世代前データオブジェクトに変換する
            Return UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem( _
                            UnityToUnity.V34toV30.Admin.CIPFiltering.ConvertItem(source, v30obj), dest)

        End Function

        ''' <summary>
        ''' v2 DataObject.Device.Network.AdminSetting.CFileringAddressRangeのコレクションに変換する
        ''' </summary>
        ''' <param name="sourceList">v3.CFilteringAddressRangeオブジェクトのコレクション</param>
        ''' <returns>v2.CFilteringAddressRangeオブジェクトのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
                ByVal sourceList As DataObjectV34.Device.AdminSetting.Network.Parameter. _
                CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter. _
                CFilteringAddressRange

            ' The address range follows the same two-stage order: V34 to V30 first, with that
            ' result fed straight into the V30-to-V23 conversion.
            Return UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList( _
                                UnityToUnity.V34toV30.Admin.CIPFiltering.ConvertList(sourceList))

        End Function


    End Class
End Namespace
