' Shared helpers that turn V3.4 values into their V5.3 forms. One maps an edit flag between the
' two enum types. The other parses the text flags kept by V3.4 into Boolean values. The
' authentication converters call both while copying settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V34toV53.Common
    ''' <summary>
    ''' <c>Common</c>用共通クラス.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CCommon

        ''' <summary>
        ''' EDit flagの取得処理
        ''' </summary>
        ''' <param name="objEditFlag">Exist:あり/None:なし/Changed:ありから替わった/Added::なしから替わった</param>
        ''' <returns><c>CEnumDefine.EEditFlag</c></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Maps each of the seven V3.4 edit flags to the V5.3 flag of the same name. Any other
            ' value falls out of the Select, so the function returns the V5.3 enum's zero value.
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' 文字列"True"か"False"からBooleanへの変換をおこなう
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string equality treats Nothing as equal to "". Both null and empty input
            ' therefore return Nothing, which a Boolean function hands back as False.
            If strParam = "" Then
                Return Nothing
            End If
            ' CType accepts "True" or "False" in any case, and also numeric text, where nonzero
            ' means True. Any other text throws InvalidCastException.
            Return CType(strParam, Boolean)
        End Function

    End Class
End Namespace
