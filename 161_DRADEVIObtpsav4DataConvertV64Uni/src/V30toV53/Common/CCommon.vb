' Shared helpers for the V30-to-V53 setting converters: one maps edit-state enum values between
' the two versions, and the other turns the V30 string-typed flags into Booleans.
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
            Dim ret As V53.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven named V30 values maps to the V53 value of the same name. Any other
            ' value falls to Case Else and returns ret, which is never assigned and so holds the
            ' V53 enum's default value.
            Select Case objEditFlag
                Case V30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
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
            ' In Visual Basic a Nothing string compares equal to "", so both Nothing and an empty
            ' string return False without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any case and numeric text such as "0" or "1";
                ' any other text throws InvalidCastException back to the caller.
                Return CBool(strParam)
            End If
        End Function


    End Class
End Namespace
