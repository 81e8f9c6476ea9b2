' Common V23-to-V53 helpers: one maps V23 edit flags to the V53 enum, and one turns a string into
' a Boolean. KmV53 and KMDataEnum alias the same V53 enum class, so both names refer to one type.
Imports KmV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports KMDataEnum = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Namespace V23toV53.Common
    Public Class CCommon


        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As KmV53.EEditFlag

            ' New on an enum gives its zero value, and that value is returned for any V23 flag not
            ' listed below.
            Dim EditFlag As New KMDataEnum.EEditFlag

            ' Each V23 flag maps to the V53 member of the same name, so Deleted gives Deleted. The
            ' match is by name, not by numeric value.
            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return KMDataEnum.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return KMDataEnum.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return KMDataEnum.EEditFlag.Deleted
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return KMDataEnum.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return KMDataEnum.EEditFlag.NotRegistered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return KMDataEnum.EEditFlag.OnError
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return KMDataEnum.EEditFlag.OnErrorDuplicate
            End Select

            Return EditFlag

        End Function

        ''' <summary>
        ''' Change string to boolean
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns>string param</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing and "" both compare equal to "" in VB, so either gives False. Other text is
            ' converted implicitly: "True" gives True, and text that cannot be parsed raises
            ' InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return strParam
            End If
        End Function

    End Class

End Namespace
