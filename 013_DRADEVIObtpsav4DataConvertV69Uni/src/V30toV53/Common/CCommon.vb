' Shared helpers for the v30 to v53 converters: they map edit flags between the two enums and turn
' the v30 string switches into Booleans.
Imports DRADEVIO.bt.psa.v3

Namespace V30toV53.Common
    ''' <remarks>
    ''' Creation Date: 2012/07/10
    ''' </remarks>
    Public Class CCommon
        ''' <summary>Convert Edit Flag</summary>
        ''' <param name="objEditFlag">Edit Flag of v3</param>
        ''' <remarks>
        ''' Creation Date: 2012/07/10
        ''' </remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each v30 flag maps to the v53 flag of the same name. A value matching none of the
            ' seven cases falls out of the Select, and the function returns Nothing, which for an
            ' enum is its zero value.
            Select Case objEditFlag
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>Change Boolean</summary>
        ''' <param name="strParam">String of v5</param>
        ''' <remarks>
        ''' Creation Date: 2012/09/18
        ''' </remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB compares a Nothing string as equal to "", so both empty and Nothing give False
            ' instead of reaching CBool, which would throw on an empty string.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, or a numeric string where
                ' any non-zero number is True; any other text throws InvalidCastException.
                Return CBool(strParam)
            End If

        End Function
    End Class
End Namespace
