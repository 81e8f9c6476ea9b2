' Holds shared helpers that the V322-to-V613 converters call while copying settings. One maps an
' old-format edit flag onto the new-format enum, and the other turns setting text into a Boolean.
' Neither keeps state, so calls can come in any order. The auth-setting converter uses both.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common

Namespace V322toV613.Common
    Public Class CCommon

        ''' <summary>
        ''' Set Edit flag. 
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            ' Modified becomes Edit, Deleted becomes Delete and Registered stays Registered. A
            ' value matching no Case leaves the Select, and the function returns the zero value of
            ' the V613 enum, because a Visual Basic function that ends without Return yields its
            ' type's default.
            Select Case CType(objEditFlag, DataObjectV322.Device.Common.CEnumDefine.EEditFlag)
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CType(DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Edit, DataObjectV613.Device.Common.CEnumDefine.EEditFlag)
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CType(DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Delete, DataObjectV613.Device.Common.CEnumDefine.EEditFlag)
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CType(DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV613.Device.Common.CEnumDefine.EEditFlag)
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CType(DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV613.Device.Common.CEnumDefine.EEditFlag)
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CType(DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV613.Device.Common.CEnumDefine.EEditFlag)
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CType(DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV613.Device.Common.CEnumDefine.EEditFlag)
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CType(DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV613.Device.Common.CEnumDefine.EEditFlag)
            End Select
        End Function

        ''' <summary>
        ''' Change boolean. 
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Visual Basic's = treats Nothing as equal to an empty string, so both null and empty
            ' input give False without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts True or False text in any letter case, and numeric text where "0"
                ' gives False and any other number gives True. Other text, such as "yes", throws
                ' InvalidCastException to the caller.
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
