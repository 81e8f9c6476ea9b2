' Provides two shared helpers that the V3.22-to-V6.0 converters call. GetEditFlag maps one
' edit-flag enum onto the other, member by member. ChengeBoolean turns the string flags of the
' older model into Booleans, reading an empty string as False.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common


Namespace V322toV60.Common
    Public Class CCommon
        ''' <summary>
        ''' Each V3.22 member is matched by name to its V6.0 twin. A value outside the seven cases
        ''' falls through End Select, and the function then returns the V6.0 enum's default (numeric
        ''' zero).
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV60.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, a String compared with "" is also equal when it is Nothing, so both an empty
            ' and a missing flag give False.
            If strParam = "" Then
                Return False
            Else
                ' VB's String-to-Boolean conversion accepts "True"/"False" in any case and numeric
                ' text, where "0" gives False and any other number gives True. Any other text
                ' throws InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class
End Namespace
