' Maps V40 device-data values onto their V5211 equivalents for the V40tov5211 converters.
' GetEditFlag translates the edit-flag enum member by member. ChengeBoolean turns the string flags
' held by V40 objects into the Boolean properties of V5211 objects.
Namespace V40tov5211.Common
    Public Class CCommon

        ''' <summary>値を編集フラグ種別に変換する。</summary>
        ''' <param name="objEditFlag">[in]前バージョンの編集フラグ種別</param>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified : Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended : Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted : Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered : Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered : Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError : Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate : Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' Any V40 value outside the seven listed members becomes Nothing, which for an
                ' enum result is the zero value of the V5211 EEditFlag.
                Case Else : Return Nothing
            End Select

        End Function

        ''' <summary>値を論理値に変換する。</summary>
        ''' <param name="strParam">変換対象パラメータ</param>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Nothing also compares equal to an empty string in Visual Basic, so a missing value
            ' gives False instead of reaching CBool.
            If strParam = "" Then Return False

            ' CBool accepts True or False in any letter case and numeric text such as 0 or 1; any
            ' other text throws InvalidCastException.
            Return CBool(strParam)

        End Function

    End Class
End Namespace
