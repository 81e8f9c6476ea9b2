Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V50toV512s.Common

    ''' <summary>
    ''' CCommonのバージョン変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag by member name rather than by numeric value, so the two enums may
        ''' number their members differently.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) _
                                                                 As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag
            Dim retFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag
            ' A value with no matching case leaves retFlag at the enum's zero value. A V50 member
            ' carries over only if it has a case here.
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Add
                    retFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Delete
                    retFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.None
                    retFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Sort
                    retFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Sort
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Update
                    retFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.AddWithDateTime
                    retFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.AddWithDateTime
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.UpdateWithDateTime
                    retFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.UpdateWithDateTime
            End Select
            Return retFlag
        End Function

    End Class

End Namespace
