' Holds shared helpers for the V23-to-V322 conversion. One turns a parameter string into a
' Boolean, and the other maps the V23 edit-flag enum onto the V322 one. Both are stateless shared
' functions.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting


Namespace V23toV322.Common

    Public Class CCommon

        ''' <summary>
        ''' V30→V323変更 string型→bool型 空文字の場合はFalse
        ''' </summary>
        ''' <param name="strParam">V30:parameters定義値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic a Nothing string also equals "", so both empty and Nothing give
            ' False instead of reaching CBool.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric text, e.g. "1" gives
            ' True and "0" gives False; any other text throws InvalidCastException.
            Return CBool(strParam)

        End Function

        ''' <summary>
        ''' EditFlag取得
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            Dim objReturn As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven V23 flags maps to the V322 member of the same name. A value
            ' outside these cases matches no branch and leaves objReturn at its default, the
            ' enum's zero value.
            Select Case objEditFlag
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    objReturn = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    objReturn = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    objReturn = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    objReturn = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objReturn = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objReturn = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    objReturn = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

            Return objReturn
        End Function

    End Class
End Namespace
