' Shared helpers that the conversion classes use to map a Ver3.4 edit flag onto the same-named
' Ver5211 flag and to turn Ver3.4 string settings into Booleans.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataConvertV34
Namespace V34tov5211.Common

    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
            Dim enmFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed Ver3.4 values maps to the Ver5211 member of the same name.
            ' Any other value matches no Case, so enmFlag keeps its default, which is the enum's
            ' zero value.
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    enmFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    enmFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    enmFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return enmFlag
        End Function
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim bReturn As Boolean
            ' Nothing compares equal to an empty string in Visual Basic, so both give False. Any
            ' other text goes to CBool, which accepts True or False in any letter case, or a
            ' number where zero means False. Any other text makes CBool throw
            ' InvalidCastException.
            If strParam = "" Then
                bReturn = False
            Else
                bReturn = CBool(strParam)
            End If

            Return bReturn
        End Function

    End Class

End Namespace
