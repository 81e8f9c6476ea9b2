' Converts IP filtering settings and their filtering address ranges from V521 to V20 through the
' three-step chain V521 to V30, V30 to V23, V23 to V20, using the CIPFiltering converter of each
' step.
Namespace V521toV20.Admin
    Public Class CIPFiltering

#Region " Functions "

        ''' <summary>
        ''' ネットワークの状態
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV521.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' Both intermediate objects are built fresh; the caller's dest is passed only to the
            ' final V23-to-V20 step.
            Dim item30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = v4.DataConvertV521.UnityToUnity.V521toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Dim item20 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = v4.DataConvertV521.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(item30, Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(item20, dest)
        End Function

        ''' <summary>
        ''' フィルタリングのアドレス範囲
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address range goes through the same chain with the innermost call run first and
            ' no destination to reuse, and the result of the final step is returned.
            Dim item20 As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v4.DataConvertV521.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList( _
                                                  v4.DataConvertV521.UnityToUnity.V521toV30.Admin.CIPFiltering.ConvertList(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(item20)
        End Function

#End Region

    End Class
End Namespace
