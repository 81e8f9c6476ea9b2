' Shared helpers that the V30-to-V70 converters call while copying fields. One maps a V30 edit
' flag onto the V70 enum, and the other turns the V30 string switches into Booleans.
Namespace V30toV70.Common
    Public Class CCommon

        ''' <summary>
        ''' EditFlag を変換し返します
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag
            ' Each V30 member is matched and a V70 value returned. An input that matches no Case
            ' leaves the Select without a Return, so the function yields the V70 enum's default
            ' (zero) value.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    'Modify
                    Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    'Keep
                    Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    'Ignore
                    Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    'Delete
                    Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    'Add
                    Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    'Suppliment
                    Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    'BackUp
                    Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Function

        ''' <summary>
        ''' bool型の変換を行います
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string equality treats Nothing as equal to "", so a missing value and an empty
            ' one both give False.
            If strParam = "" Then
                'No Param
                Return False
            Else
                ' CType accepts "True" and "False" in any letter case, and numeric text (zero is
                ' False, any other number True). Any other text, such as "On", throws
                ' InvalidCastException, which CAuthSetting.ConvertItem does not catch.
                Return CType(strParam, Boolean)
            End If
        End Function
    End Class
End Namespace
