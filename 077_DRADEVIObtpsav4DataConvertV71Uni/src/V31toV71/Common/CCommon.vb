' Holds shared helpers that the V31-to-V71 converters call for field-level conversion. One maps a
' V31 edit-flag enum value to the V71 enum member of the same name. The other turns the string
' flags stored in V31 objects into Booleans. Both are stateless and can be called in any order.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV71.Common
    ''' <summary>
    ''' 共通関係の変換を行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

#Region "EditFlag情報取得"
        ''' <summary>
        ''' EditFlag情報取得
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven V31 members maps to its same-named V71 member. A value outside
            ' these cases matches no branch, so the function ends without a Return and yields the
            ' V71 enum's default value, zero.
            Select Case objEditFlag
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
#End Region

#Region "Boolean情報取得"
        ''' <summary>
        ''' Boolean情報取得
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim sConvertData As Boolean
            ' VB string equality treats Nothing as equal to an empty string, so both a missing and
            ' an empty value become False without reaching CBool.
            If strParam = "" Then
                sConvertData = False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text where "0"
                ' gives False and "1" gives True. Any other text throws InvalidCastException to
                ' the caller.
                sConvertData = CBool(strParam)
            End If
            Return sConvertData
        End Function
#End Region

    End Class
End Namespace
