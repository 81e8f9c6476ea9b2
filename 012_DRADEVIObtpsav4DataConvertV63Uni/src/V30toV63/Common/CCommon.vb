' Shared helpers used by the V30toV63 converters: one maps a version 3.0 edit flag to the version
' 6.3 enum member of the same name, the other turns a stored string flag into a Boolean.
Namespace V30toV63.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) _
            As bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag

            ' An input matching none of the cases leaves retEditFlag unassigned, so the enum's
            ' zero value is returned.
            Dim retEditFlag As bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    retEditFlag = bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    retEditFlag = bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    retEditFlag = bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    retEditFlag = bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    retEditFlag = bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    retEditFlag = bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    retEditFlag = bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

            Return retEditFlag
        End Function


        ''' <summary>
        ''' Sel”='1‚Ìê‡true, Sel”=1ˆÈŠO‚Ìê‡False
        ''' </summary>
        ''' <param name="strParam">0,1</param>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing compares equal to an empty string in VB, so both a missing and an empty
            ' value give False. Otherwise CBool parses the text: "1" gives True and "0" gives
            ' False, numeric text is True unless zero, "True" and "False" are also accepted, and
            ' any other text raises InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

    End Class


End Namespace
