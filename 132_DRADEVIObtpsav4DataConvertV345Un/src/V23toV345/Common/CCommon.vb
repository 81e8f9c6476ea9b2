' Holds helpers shared by the V23-to-V345 converters. GetEditFlag maps the V23 edit-state enum to
' the V345 enum member by member, choosing each result by the source member name. ChengeBoolean
' turns a string into a Boolean, treating an empty string as False. Both are stateless shared
' functions, so they can be called from any converter in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345

Namespace V23toV345.Common
    Public Class CCommon

        ''' <summary>
        ''' 追加、変更、削除フラグ取得関数
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag
            Dim enumV345 As psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed V23 members returns the V345 member with the same name
            ' straight away, for example Deleted maps to Deleted. The mapping goes by name, so it
            ' holds even if the two enums use different underlying numbers.
            Select Case objEditFlag
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    enumV345 = CType(psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag)
                    enumV345 = CType(psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag)
                    enumV345 = CType(psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified, psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag)
                    enumV345 = CType(psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted, psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag)
                    enumV345 = CType(psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError, psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag)
                    enumV345 = CType(psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag)
                    enumV345 = CType(psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError, psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag)
            End Select

            ' Reached only when objEditFlag matches none of the seven cases. enumV345 was never
            ' assigned in that case, so the enum's default zero value is returned.
            Return (enumV345)
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            Dim ret As Boolean

            ' VB string equality treats Nothing as equal to "", so both a Nothing and an empty
            ' strParam give False without reaching the conversion.
            If (strParam = "") Then
                ret = False
            Else
                ' VB's String-to-Boolean conversion accepts "True" or "False" in any letter case,
                ' and also numeric text, where "0" gives False and "1" gives True. Any other text,
                ' such as "abc", throws an InvalidCastException out of this method.
                ret = CType(strParam, Boolean)
            End If

            Return (ret)
        End Function
    End Class
End Namespace
