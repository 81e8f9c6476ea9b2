' Shared helpers for the version 3.0 to 5.3 converters. GetEditFlag maps an edit-flag value from
' the version 3.0 enum to the version 5.3 enum member by member. ChengeBoolean turns a setting
' string such as "1" or "true" into a Boolean, and reads empty text as False.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V30toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' DataObjectV53_EditFlagçé ãçæãã
        ''' </summary>
        ''' <param name="objEditFlag">DataObjectV30_EditFlag</param>
        ''' <returns>DataObjectV53_EditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' This variable is never assigned, so a source value not listed in the Select returns
            ' the default (zero) value of the version 5.3 enum.
            Dim iEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Each listed member maps to the version 5.3 member of the same name; a new version
            ' 3.0 member needs its own Case here, or it falls through to the default.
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

            Return iEditFlag

        End Function

        ''' <summary>
        ''' æååãBooleanãã«å¤ãã
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns>
        ''' True:"1","true"
        ''' False:"0","false"
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Empty text returns False because CBool("") would throw InvalidCastException. In
            ' Visual Basic, Nothing also compares equal to "", so a null string returns False too.
            If strParam = "" Then

                Return False

            End If

            ' CBool reads "True" and "False" in any letter case, and numeric text as nonzero =
            ' True, so "1" gives True and "0" gives False; any other text throws
            ' InvalidCastException.
            Return CBool(strParam)

        End Function

    End Class
End Namespace
