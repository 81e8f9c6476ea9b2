' Converts IP-filtering settings from V2.3 to V3.4 by passing each object through V3.0. The
' V2.3-to-V3.0 converter runs first with no destination. Its result goes to the V3.0-to-V3.4
' converter, which also receives the caller's dest where the method takes one.
Namespace V23toV34.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert V2.3 Item to V3.4 Item
        ''' </summary>
        ''' <param name="source">Source Item</param>
        ''' <param name="dest">Destination Item</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
             ByRef dest As v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering) _
            As v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering

            ' *************************************
            ' Convert V2.3 Item to V3.0 Item
            ' *************************************

            Dim objNtwIpFltr As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' Nothing is passed as the destination, so the V3.0 object used below is whatever the
            ' first converter returns.
            objNtwIpFltr = UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)


            ' *************************************
            ' Convert V3.0 Item to V3.4 Item
            ' *************************************
            Return UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertItem(objNtwIpFltr, dest)
        End Function
     
 
        ''' <summary>
        ''' IPフィルタ設定変換
        ''' </summary>
        ''' <param name="source">Common元情報</param>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
             As v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objNtwIpFltrList As v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objNtwIpFltrList_v30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The address-range list takes no destination at either stage, and each stage returns
            ' the object the next step uses.
            objNtwIpFltrList_v30 = UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            objNtwIpFltrList = UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertList(objNtwIpFltrList_v30)
            Return objNtwIpFltrList

        End Function
       
    End Class
End Namespace
