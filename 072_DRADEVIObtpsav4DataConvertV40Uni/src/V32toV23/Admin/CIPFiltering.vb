' Converts V32 IP filtering settings and filtering address ranges into the V23 format by chaining
' the V32→V30 and V30→V23 converters. It holds no state and does no field mapping itself.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV23.Admin
    ''' <summary>
    ''' IPフィルタリングクラスを変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリング設定に登録するデータを作成し、入力された値を設定する
        ''' </summary>
        ''' <param name="source">変換元の値</param>
        ''' <param name="dest">変換後のデータオブジェクト</param>
        ''' <returns>変換後のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
                                                ByVal source As DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
                                                ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering _
                                                ) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' Holds the V30 intermediate; it starts as Nothing and is replaced by the first
            ' converter's return value.
            Dim V31Dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim V23Dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing

            V31Dest = V32toV30.Admin.CIPFiltering.ConvertItem(source, V31Dest)
            ' The caller's dest is given only to the second hop; its return value, not dest, is
            ' what the method returns.
            V23Dest = V30toV23.Admin.CIPFiltering.ConvertItem(V31Dest, dest)

            Return V23Dest
        End Function

        ''' <summary>
        ''' IPフィルタリングアドレス範囲一覧を作成する
        ''' </summary>
        ''' <param name="sourceList">変換元の値</param>
        ''' <returns>変換後のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
        ) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Address ranges go V32→V30→V23, with each hop consuming the previous hop's return
            ' value.
            Return V30toV23.Admin.CIPFiltering.ConvertList( _
            V32toV30.Admin.CIPFiltering.ConvertList(sourceList))

        End Function

    End Class
End Namespace
