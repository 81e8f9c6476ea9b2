' Holds small conversion helpers shared by the V322-to-V40 converters. GetEditFlag translates the
' per-item edit state that the address and user-auth converters copy onto converted entries.
' ChengeBoolean turns a text setting into a Boolean. Option Strict On makes every conversion in
' this file explicit.
Option Strict On


Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports System

Namespace V322toV40.Common


    Public Class CCommon


        ''' <summary>
        ''' Maps each V322 edit flag to the V40 member of the same name. A value not listed leaves
        ''' the result at the V40 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag

            Dim _ReturnEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag

            ' Matching is by member name, not by numeric value, so the result does not depend on
            ' the two enums numbering their members the same way.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    _ReturnEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    _ReturnEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    _ReturnEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    _ReturnEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    _ReturnEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    _ReturnEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    _ReturnEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
            End Select

            Return _ReturnEditFlag
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic a Nothing string also compares equal to "", so both Nothing and
            ' empty text return False without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, as well as numeric text,
                ' where "0" gives False and "12" gives True. Any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If

        End Function
    End Class


End Namespace
