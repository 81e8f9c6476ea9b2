' Shared helpers for the v3.1-to-v4.1 converters. GetEditFlag maps the v3 edit-state enum onto the
' v4 one member by member. ChengeBoolean turns the string flags held by v3 objects into the
' Boolean values that v4 properties expect.
Imports System

Imports v4DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports v3DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device

Namespace V31toV41.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3DataObjectV31.Common.CEnumDefine.EEditFlag) As v4DataObjectV41.Common.CEnumDefine.EEditFlag
            
            ' A value that matches none of the seven cases leaves this local at its default, so
            ' the function then returns the v4 enum's zero value.
            Dim enmEditFlag As v4DataObjectV41.Common.CEnumDefine.EEditFlag

            ' Each of the seven v3 members returns the v4 member of the same name; for example,
            ' Deleted maps to Deleted.
            Select Case objEditFlag
                Case v3DataObjectV31.Common.CEnumDefine.EEditFlag.Modified
                    Return v4DataObjectV41.Common.CEnumDefine.EEditFlag.Modified
                Case v3DataObjectV31.Common.CEnumDefine.EEditFlag.Appended
                    Return v4DataObjectV41.Common.CEnumDefine.EEditFlag.Appended
                Case v3DataObjectV31.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4DataObjectV41.Common.CEnumDefine.EEditFlag.Deleted
                Case v3DataObjectV31.Common.CEnumDefine.EEditFlag.Registered
                    Return v4DataObjectV41.Common.CEnumDefine.EEditFlag.Registered
                Case v3DataObjectV31.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4DataObjectV41.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3DataObjectV31.Common.CEnumDefine.EEditFlag.OnError
                    Return v4DataObjectV41.Common.CEnumDefine.EEditFlag.OnError
                Case v3DataObjectV31.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4DataObjectV41.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    enmEditFlag = v4DataObjectV41.Common.CEnumDefine.EEditFlag.Registered

                    enmEditFlag = v4DataObjectV41.Common.CEnumDefine.EEditFlag.Appended

                    enmEditFlag = v4DataObjectV41.Common.CEnumDefine.EEditFlag.Appended

                    enmEditFlag = v4DataObjectV41.Common.CEnumDefine.EEditFlag.Deleted

                    enmEditFlag = v4DataObjectV41.Common.CEnumDefine.EEditFlag.Modified

                    enmEditFlag = v4DataObjectV41.Common.CEnumDefine.EEditFlag.Appended

                    enmEditFlag = v4DataObjectV41.Common.CEnumDefine.EEditFlag.Appended

            End Select
            Return enmEditFlag
        End Function
        ''' <summary>
        ''' 真偽値変換
        ''' </summary>
        ''' <param name="strParam">変換元</param>
        ''' <returns>変換後</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic, Nothing compares equal to "", so both a missing and an empty value
            ' give False instead of reaching CBool.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric text: "1" gives True
            ' and "0" gives False. Any other text throws InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class
End Namespace
