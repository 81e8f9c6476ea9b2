' Converts IP filtering settings and a filtering address range from DataObjectV23 to DataObjectV41
' in one step. Each call is passed unchanged to
' DataConvertV41.UnityToUnity.V23toV41.Admin.CIPFiltering, and its result is returned. There is no
' intermediate DataObjectV30 form and no state kept between calls.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV41.Admin

#Region "UNITY_CONVERT"
    ''' -----------------------------------------------------------------------------
    ''' Project	 : V1
    ''' Class	 : CIPFiltering
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	IPフィルタリング情報関連の変換
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2008/09/28	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
#End Region
    Public Class CIPFiltering

#Region "メソッド"

#Region "アイテム情報クラス変換"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        '''     アイテム情報クラス(CIPFiltering)の新旧変換処理
        ''' </summary>
        ''' <param name="source">変換前クラスアイテム情報クラス(CIPFiltering)</param>
        ''' <returns>
        '''     変換後の標準機能情報クラス(CIPFiltering)
        ''' </returns>
        ''' <remarks>
        '''     アイテム情報クラス(CIPFiltering)の新旧を変換する
        ''' </remarks>
        ''' <history>
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As DataObjectV41.Device.AdminSetting.Network.CIPFiltering
            Dim objRet As DataObjectV41.Device.AdminSetting.Network.CIPFiltering
            ' source and the caller's dest go straight to the existing converter; this method
            ' never assigns dest itself, so the return value is the result to use.
            objRet = DataConvertV41.UnityToUnity.V23toV41.Admin.CIPFiltering.ConvertItem(source, dest)
            Return objRet
        End Function

#Region "IPフィルタリング情報リスト変換"
        ''' <summary>
        '''     IPフィルタリング情報リスト変換を行います。
        ''' </summary>
        ''' <param name="source">変換前IPフィルタリング情報</param>
        ''' <returns name="IPFiltering">
        '''     変換後のIPフィルタリング情報（Unity->unity）クラス
        ''' </returns>
        ''' <remarks>
        '''     IPフィルタリング情報クラスIPフィルタリング情報リスト変換メソッドに情報を渡し、
        '''     アップデートされたデータの取得を行います。
        ''' </remarks>
        ''' <history>
        ''' </history>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objRetIPFilter As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address range conversion takes no dest: the delegate supplies the DataObjectV41
            ' object, which is returned unchanged.
            objRetIPFilter = DataConvertV41.UnityToUnity.V23toV41.Admin.CIPFiltering.ConvertList(source)
            Return objRetIPFilter
        End Function

#End Region

#End Region

#End Region


    End Class
End Namespace
