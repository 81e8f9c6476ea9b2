Imports DRADEVIO.bt.psa.v4.DataObjectV74
Namespace V70toV74.Common
''' <summary>
''' Shared helpers for the V70 to V74 conversion.
''' </summary>
Public Class CCommon
    ''' <summary>
    ''' EEditFlag変換
    ''' </summary>
    ''' <param name="objEditFlag">入力値</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV70.Device.Common.CEnumDefine.EEditFlag) As Device.Common.CEnumDefine.EEditFlag
        Dim Ret As Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NoUse
                Ret = Device.Common.CEnumDefine.EEditFlag.NoUse
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.New_
                Ret = Device.Common.CEnumDefine.EEditFlag.New_
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Update
                Ret = Device.Common.CEnumDefine.EEditFlag.Update
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Append
                Ret = Device.Common.CEnumDefine.EEditFlag.Append
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Delete
                Ret = Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Lock
                Ret = Device.Common.CEnumDefine.EEditFlag.Lock
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Unlock
                Ret = Device.Common.CEnumDefine.EEditFlag.Unlock
            ' A value with no matching Case leaves Ret at its default, which is the zero value of
            ' the V74 EEditFlag enum. Any flag added to the V70 enum therefore needs its own Case
            ' here.
            Case Else

        End Select

        Return Ret
    End Function

End Class
End Namespace
