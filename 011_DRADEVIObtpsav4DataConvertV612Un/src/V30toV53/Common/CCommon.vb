' Holds two shared helpers for the V30-to-V53 converters: one maps edit-flag values between the
' two enum types, and the other turns setting text into a Boolean. Neither keeps any state.
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V30toV53.Common
    ''' <summary>
    ''' Class CCommon
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' フラグ取得
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ情報（V30）</param>
        ''' <returns>編集フラグ情報（V53）</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each V30 member is matched by name to the V53 member of the same name, so the
            ' mapping does not depend on the two enums sharing underlying numbers.
            Select Case objEditFlag
                Case psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' Empty text gives False before any conversion, and in Visual Basic a Nothing string also
        ''' compares equal to "", so Nothing gives False too. Other text goes through CBool: "True"
        ''' and "False" in any letter case are accepted, numeric text such as "0" or "1" becomes
        ''' False or True, and any other text raises InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            End If

            Return CBool(strParam)
        End Function
    End Class
End Namespace
