Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V345toV61.Common
    ''' <summary>
    ''' Commonクラス定義
    ''' </summary>

    Public Class CCommon

        ''' <summary>
        ''' 編集フラグ設定
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <remarks>編集フラグ設定</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V345.Device.Common.CEnumDefine.EEditFlag) As Device.Common.CEnumDefine.EEditFlag
            ' Each older edit flag maps to the newer flag of the same name. A value not listed
            ' here reaches End Function without a Return and yields the newer enum's default
            ' value. A flag added to the older enum therefore needs its own case here.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NoEdit
                    Return Device.Common.CEnumDefine.EEditFlag.NoEdit
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Add
                    Return Device.Common.CEnumDefine.EEditFlag.Add
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return Device.Common.CEnumDefine.EEditFlag.Edit
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return Device.Common.CEnumDefine.EEditFlag.Delete
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Rebuild
                    Return Device.Common.CEnumDefine.EEditFlag.Rebuild
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.EndofTransmission
                    Return Device.Common.CEnumDefine.EEditFlag.EndofTransmission
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.ReceiveValueUpdate
                    Return Device.Common.CEnumDefine.EEditFlag.ReceiveValueUpdate
            End Select

        End Function
    End Class
End Namespace
