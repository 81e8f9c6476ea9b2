' Small helpers shared by the V30-to-V50 converters. GetEditFlag translates a v3 edit flag into
' the v4 flag of the same name. ChengeBoolean turns a setting string into a Boolean, treating an
' empty string as False.
Imports Microsoft.VisualBasic
Imports System

Namespace V30toV50.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            ' A v3 flag not listed below falls through the Select Case. The variable then keeps
            ' its default, the zero value of the v4 enum, and that is returned.
            Dim objNewEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    objNewEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    objNewEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objNewEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    objNewEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    objNewEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    objNewEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objNewEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return objNewEditFlag
        End Function
        ''' <summary>
        ''' Boolean置き換え
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to "", so Nothing returns False
            ' too. Any other text goes to CBool: "True" or "False" and numeric text work, for
            ' example "0" gives False and "1" gives True, and anything else throws
            ' InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
