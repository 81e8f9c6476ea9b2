Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V422toV67.Common
''' <summary>
''' Helpers shared by the converters for this version step.
''' </summary>
Public Class CCommon

    '***********************************************************************
    ''' <summary>
    ''' 編集フラグを取得します
    ''' </summary>
    ''' <param name="objEditFlag">編集フラグ</param>
    ''' <returns>編集フラグ</returns>
    '***********************************************************************
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV67.Device.Common.CEnumDefine.EEditFlag
        ' Maps each old edit flag to its new value. Etc values map to the Unkown values. Any other
        ' value falls through and returns the enum's default value.
        Select Case objEditFlag
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NoCopy : Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NoCopy
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Etc : Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Unkown
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Logic : Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Logic
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Logic_Etc : Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Logic_Unkown
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.LogicWithId : Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.LogicWithId
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.LogicWithId_Etc : Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.LogicWithId_Unkown
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Password : Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Password
        End Select

    End Function

End Class 'CCommon
End Namespace
