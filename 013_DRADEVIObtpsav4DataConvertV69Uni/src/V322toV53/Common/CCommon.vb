' Shared helpers for the V322-to-V53 conversion. GetEditFlag translates an edit-state value
' between the two versions' enumerations, and ChengeBoolean turns the V322 string flags into
' Booleans, treating an empty string as False.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine


Namespace V322toV53.Common


    Public Class CCommon

        ''' <summary>
        ''' Maps Appended, Registered and Deleted to the V53 members of the same name. Any other
        ''' input matches no case and returns the V53 enumeration's zero value, since enmEditFlg is
        ''' then never assigned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            Dim enmEditFlg As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlg = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended

                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlg = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered

                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlg = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlg = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered

                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlg = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlg = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered

                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlg = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered

            End Select

            Return enmEditFlg

        End Function

        '-------------------------------------------------------
        ''' <summary>
        ''' 空文字の場合，Falseを返す
        ''' </summary>
        ''' <param name="strParam">判定文字列</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic a Nothing string compares equal to "", so both empty and Nothing
            ' give False here without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any case as well as numeric text, so "true"
                ' gives True and "0" gives False. Other text such as "Yes" throws
                ' InvalidCastException, which is not caught here.
                Return CBool(strParam)
            End If

        End Function

    End Class

End Namespace
