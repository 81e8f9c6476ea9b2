Namespace V30tov52.Common
    ''' <summary>
    ''' Shared helpers that map old enum and text values onto the new types.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Editfalg
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag

            ' Each old flag maps to the new flag of the same name, except New_EDIT, which becomes
            ' INITIAL_EDIT. A value outside these cases falls through and returns the enum's
            ' default (zero) value.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EDIT
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.EDIT
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NOTEDIT
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NOTEDIT
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NOTEXIST
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NOTEXIST
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.ERROR
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.ERROR
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.INITIAL_NOTEDIT
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.INITIAL_NOTEDIT
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.New_EDIT
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.INITIAL_EDIT
            End Select

        End Function

        ''' <summary>
        ''' 文字列とboolean反転
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim blnParam As Boolean
            ' Nothing also equals "" in a Visual Basic string comparison, so both give False.
            ' Other text goes through CBool: "True" and "False" in any case and numbers (0 is
            ' False, nonzero is True) convert; anything else throws InvalidCastException.
            If strParam = "" Then
                blnParam = False
            Else
                blnParam = CBool(strParam)
            End If
            Return blnParam
        End Function
    End Class
End Namespace
