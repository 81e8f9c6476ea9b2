Imports V23Object = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports V30Object = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports V53Object = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V23toV53.Admin
    ''' <summary>
    ''' デバイス用変換クラスV23->V53 管理者設定定義クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' 静的コンストラクタ。クラスのインスタンスを生成せず共通のメソッドから呼び出せる
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V23Object.CIPFiltering, ByRef dest As V53Object.CIPFiltering) As V53Object.CIPFiltering
            ' V30toV53で行う
            Dim sourceV3 As V30Object.CIPFiltering = V30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            ' V30toV53で行う
            Return V30toV53.Admin.CIPFiltering.ConvertItem(sourceV3, dest)
        End Function

        ''' <summary>
        ''' 静的コンストラクタ。クラスのインスタンスを生成せず共通のメソッドから呼び出せる
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V23Object.Parameter.CFilteringAddressRange) As V53Object.Parameter.CFilteringAddressRange
            ' 戻り値の生成
            Dim sourceV3 As V30Object.Parameter.CFilteringAddressRange = V30.Admin.CIPFiltering.ConvertList(source)
            ' V30toV53で行う
            Return V30toV53.Admin.CIPFiltering.ConvertList(sourceV3)
        End Function
    End Class
End Namespace
