' Shared helpers for the V30-to-V53 converters: GetEditFlag maps each edit-state value to the
' same-named V53 value, and ChengeBoolean turns the V30 text flags into Booleans for the V53 Is*
' properties.
Imports DRADEVIO.BT.PSA.v4.DataObjectV53.Device
Imports DRADEVIO.BT.PSA.v3.DataObjectV30.Device

Namespace V30toV53.Common

    Public Class CCommon

        ''' <summary>
        ''' EditFlagをセット
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Seven values are mapped one to one; a value outside them matches no Case, so the
            ' function ends without a Return and yields the enum's default zero value.
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Empty text gives False, and so does Nothing, because VB compares it equal to an
            ' empty string; anything else goes through CBool, so "True" or "1" give True, "0"
            ' gives False, and text CBool cannot read throws InvalidCastException.
            Select Case strParam
                Case ""
                    Return False
                Case Else
                    Return CBool(strParam)
            End Select
        End Function
    End Class

End Namespace
