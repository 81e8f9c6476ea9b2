' Shared helpers for the V30 to V71 conversion: one turns a flag string into a Boolean, and the
' other maps a V30 edit flag to the V71 edit flag of the same name.
Imports System

Namespace V30toV71.Common

    Public Class CCommon

        ''' <summary>
        ''' Boolm型型変換
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As [String]) As [Boolean]
            ' In Visual Basic a Nothing string also equals "", so both give False. Any other text
            ' goes to CBool, which accepts "True", "False" or numeric text and throws
            ' InvalidCastException for anything else.
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function
        ''' <summary>
        ''' EditFlag変更情報取得
        ''' </summary>
        Public Shared Function GetEditFlag _
        (ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven V30 flags maps to its same-named V71 member. A value not listed
            ' falls through the Select, and the function then returns the enum's zero value.
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function
    End Class
End Namespace
