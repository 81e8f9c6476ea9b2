Namespace V401toV40.Common
''' <summary>
''' Class Name : CCommon
''' Class Outline : API_Common共通クラス
''' Create Date : 20100330
''' Update Date :
''' </summary>
Public Class CCommon


    ''' <summary>
    ''' EditFlag値設定
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        ' Values are mapped by member name, so the numeric values may differ between the two
        ' enums. There is no Case Else, so an unlisted value falls out of the function and returns
        ' the V40 enum's default (zero) with no error. Any member added to the V401 enum needs its
        ' own case here.
        Select Case objEditFlag
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.All
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.All
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Info
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Info
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.ExpansionIcon
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ExpansionIcon
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Imprint
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Imprint
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Clear
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Clear
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Unlimited
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Unlimited
        End Select
    End Function

End Class
End Namespace
