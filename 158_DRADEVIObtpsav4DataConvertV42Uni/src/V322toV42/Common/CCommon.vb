' Shared helpers for the V322-to-V42 converters: one maps the V322 edit-flag enum onto the V42
' enum member by member, and the other turns the string-valued flags of V322 settings into
' Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace V322toV42.Common
Public Class CCommon
    ''' <summary>
    ''' EEditFlagをV322からV42に変換処理する
    ''' </summary>
    ''' <param name="objEditFlag">対象のEEditFlag</param>
    ''' <returns>変換後のEEditFlag</returns>
    ''' <remarks>UU用</remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
        ' Starts at 0, so any V322 value not listed below comes back as the V42 enum's zero value
        ' rather than failing.
        Dim editFlag As CEnumDefine.EEditFlag = 0

        ' Matching is by member name, not numeric value, so the two enums may number their members
        ' differently.
        Select Case objEditFlag
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                editFlag = CEnumDefine.EEditFlag.Modified
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                editFlag = CEnumDefine.EEditFlag.Appended
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                editFlag = CEnumDefine.EEditFlag.Deleted
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                editFlag = CEnumDefine.EEditFlag.Registered
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                editFlag = CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                editFlag = CEnumDefine.EEditFlag.OnError
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                editFlag = CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return editFlag
    End Function

    ''' <summary>
    ''' 値チェック
    ''' </summary>
    ''' <param name="strParam">パラメータ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        Dim bRet As Boolean = False
        ' In Visual Basic a Nothing string compares equal to "", so both null and empty input give
        ' False.
        If strParam = "" Then
            bRet = False
        Else
            ' CBool accepts "True" or "False" in any case and numeric strings such as "0" (False)
            ' or "1" (True), while any other text raises InvalidCastException, which is not caught
            ' here.
            bRet = CBool(strParam)
        End If

        Return bRet
    End Function

End Class
End Namespace
