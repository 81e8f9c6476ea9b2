' Converts IP filtering settings from the V42 admin network model to the V32 one by delegating to
' DataConvertV42.UnityToUnity.V42toV32.Admin.CIPFiltering. ConvertItem handles the filtering
' object itself against a caller-supplied destination. ConvertList handles the address-range
' parameter object and returns a newly produced V32 one. Neither method keeps state, so they can
' be called in either order.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter

Namespace V42toV32.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' アイテム変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Network.CIPFiltering, _
                                         ByRef dest As DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As DataObjectV32.Device.AdminSetting.Network.CIPFiltering

            ' dest is ByRef and passed on ByRef, so any replacement made by the delegated method
            ' reaches the caller's variable as well as the return value.
            Dim objResult As DataObjectV32.Device.AdminSetting.Network.CIPFiltering = DataConvertV42.UnityToUnity.V42toV32.Admin.CIPFiltering.ConvertItem(source, dest)

            Return objResult
        End Function

        ''' <summary>
        ''' リスト変換処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Despite the name, this takes and returns a single CFilteringAddressRange object. Its
            ' contents are converted by the delegated ConvertList.
            Dim destList As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV42.UnityToUnity.V42toV32.Admin.CIPFiltering.ConvertList(sourceList)

            Return destList

        End Function

    End Class
End Namespace
