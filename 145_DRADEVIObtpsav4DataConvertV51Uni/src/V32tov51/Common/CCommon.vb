' Holds the small field-level helpers that the V32-to-V51 converters share. One maps a V32 edit
' flag onto the V51 edit-flag member with the same name. The other turns V32's string-typed
' switches into Booleans. Both are stateless Shared functions, and CAuthSetting calls them for
' nearly every flag it copies.
Option Strict Off
Option Explicit On

Imports System


Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3
Namespace V32tov51.Common
    '*******************************************************************
    '* @file    CCommon
    '* @brief   CCommon class.
    '* @date    $Date:: 2013-08-29 15:55:52 +0900#$ (Create Date)
    '* $LastChangedRevision: $ (Last Change Revision)
    '*******************************************************************

    Public Class CCommon

        ''********************************************************************
        '' <Method>	GetEditFlag
        '' <Summary>	
        '' <Arguments>	objEditFlag
        '' <Returns>    EEditFlag
        '' <Creator>    V32 To V51
        '' <Create>     V32 To V51
        ''*******************************************************************
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV32.Device.Common.CEnumDefine.EEditFlag) _
            As DataObjectV51.Device.Common.CEnumDefine.EEditFlag
            ' If no Case below matches the V32 value, this variable keeps its default, the V51
            ' enum's zero value, and that is what the function returns.
            Dim enmEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            ' Each Case maps by member name rather than by number, so the result does not depend
            ' on how either enum numbers its members.
            Select Case objEditFlag
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    enmEditFlag = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    enmEditFlag = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    enmEditFlag = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return enmEditFlag
        End Function

        ''********************************************************************
        '' <Method>	ChengeBoolean
        '' <Summary>	
        '' <Arguments>	strParam
        '' <Returns>    Boolean
        '' <Creator>    V32 To V51
        '' <Create>     V32 To V51
        ''*******************************************************************
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim boolResult As Boolean

            ' Nothing also takes this branch, because VB string equality treats Nothing as equal
            ' to an empty string. A missing setting therefore reads as False.
            If strParam = "" Then
                boolResult = False
            Else
                ' Option Strict Off makes this an implicit CBool conversion. "True" or "False" in
                ' any letter case works, and a numeric string gives True when it is nonzero. Any
                ' other text throws InvalidCastException.
                boolResult = strParam
            End If

            Return boolResult
        End Function

    End Class

End Namespace
