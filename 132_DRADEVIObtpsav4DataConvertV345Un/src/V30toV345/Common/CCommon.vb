' Shared helpers that the V30-to-V345 converters call for values whose type or enum changed
' between schemas. GetEditFlag maps each V30 edit-flag member to the V345 member of the same name.
' ChengeBoolean turns the V30 string flags into the Booleans that the V345 objects hold.
Imports DRADEVIO.bt.psa.v3

Namespace V30toV345.Common
    Public Class CCommon
        ''' --------------------------------------------------
        ''' <summary>
        ''' 編集フラグ取得
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグenum(V30)</param>
        ''' <returns>編集フラグenum(V345)</returns>
        ''' <history>
        ''' 2011/04/27 スキーマVerUP    Chage Start
        ''' </history>
        ''' --------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV345.Device.Common.CEnumDefine.EEditFlag

            'コンバート
            Select Case objEditFlag
                ' The mapping goes member by member, not by cast, so it does not depend on the two
                ' enums having the same numbers. A V30 value outside these seven cases falls out
                ' of the Select, and the function then returns the V345 enum's default value 0.
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' --------------------------------------------------
        ''' <summary>
        ''' String -> Boolean コンバート
        ''' </summary>
        ''' <param name="strParam">コンバート元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <history>
        ''' 2011/04/27 スキーマVerUP    Chage Start
        ''' </history>
        ''' --------------------------------------------------
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            'データが ""の場合は、Falseを返す
            If strParam = "" Then
                ' VB's string = treats Nothing as equal to "", so both a missing and an empty flag
                ' give False instead of a cast error.
                Return False
            End If

            ' VB's String-to-Boolean conversion accepts "True" or "False" in any letter case and
            ' numeric text, where "0" gives False and "1" gives True. Any other text throws
            ' InvalidCastException out to the calling converter.
            Return CType(strParam, Boolean)
        End Function

    End Class
End Namespace
