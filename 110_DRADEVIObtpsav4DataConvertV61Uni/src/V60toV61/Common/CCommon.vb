Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Namespace V60toV61.Common
    ''' <summary>
    ''' Maps edit flags between the V60 and V61 enums by member name, not by numeric value.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' V60 Edit区分をV61 Edit区分に変換する。
        ''' </summary>
        ''' <param name="objEditFlag">取得元</param>
        ''' <returns>取得後のEdit区分</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV60.Device.Common.CEnumDefine.EEditFlag) As DataObjectV61.Device.Common.CEnumDefine.EEditFlag
            ' A value with no Case below falls out of the Select. The function then returns the
            ' V61 enum's zero value, whichever member that is.
            Select Case objEditFlag
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Remove
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Remove
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.UnUse
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.UnUse
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.FixList
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.FixList
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.ReplaceList
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.ReplaceList
            End Select
        End Function
    End Class
End Namespace
