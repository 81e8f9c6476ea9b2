Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V30toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' EditFlagをV30用オブジェクトからV53用オブジェクトに変換する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V30.Device.Common.CEnumDefine.EEditFlag) As V53.Device.Common.CEnumDefine.EEditFlag
            ' Never assigned, so a value not listed below falls through to the enum's default
            ' value.
            Dim ret As V53.Device.Common.CEnumDefine.EEditFlag
            ' Maps member by member by name, so the two enums need not share underlying numbers.
            Select Case objEditFlag
                Case V30.Device.Common.CEnumDefine.EEditFlag.Add
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Add
                Case V30.Device.Common.CEnumDefine.EEditFlag.None
                    Return V53.Device.Common.CEnumDefine.EEditFlag.None
                Case V30.Device.Common.CEnumDefine.EEditFlag.Remove
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Remove
                Case V30.Device.Common.CEnumDefine.EEditFlag.Replace
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Replace
                Case V30.Device.Common.CEnumDefine.EEditFlag.Update
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Update
                Case V30.Device.Common.CEnumDefine.EEditFlag.ReplaceFile
                    Return V53.Device.Common.CEnumDefine.EEditFlag.ReplaceFile
                Case V30.Device.Common.CEnumDefine.EEditFlag.RemoveFile
                    Return V53.Device.Common.CEnumDefine.EEditFlag.RemoveFile
                Case Else
                    Return ret
            End Select
        End Function

        ''' <summary>
        ''' 文字列のBooleanをブーリアンに変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns>""の場合は、Falseを返す</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing also compares equal to "" here, so both return False. Any other text goes to
            ' CBool, which throws InvalidCastException when it cannot convert the text, e.g.
            ' "yes".
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function


    End Class
End Namespace
