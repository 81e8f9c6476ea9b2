' Provides two small helpers for V23 to V74 conversion. One maps the edit-state enum one-to-one
' between the two object models. The other converts a string to Boolean and treats an empty string
' as False.
Namespace V23toV74.Common
#Region "<< 使用例 >>"
    '------------------------------------------------------------------------------------------------------------------------------
    '<DradeVioNamespace0>.<DradeVioNamespace1>.DataConvertV74.UnityToUnity.V23toV74.CConvert.<Convert Method>(引数);
    '------------------------------------------------------------------------------------------------------------------------------
#End Region
    Public Class CCommon
        ''' <summary>
        ''' 設定編集種別列挙体変換
        ''' </summary>
        ''' <param name="objEditFlag">変換元編集種別</param>
        ''' <returns>変換先編集種別</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            ' Declared without a value, so it holds the V74 enum's default zero value. It is
            ' returned only when objEditFlag matches none of the seven cases below.
            Dim objRet As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            ' Each V23 member maps to the V74 member of the same name; for example, V23 Deleted
            ' returns V74 Deleted. A new V23 member needs its own case here, or it falls through
            ' to objRet.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return objRet
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string compares equal to "", so both Nothing and an empty
            ' string return False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" and "False" in any letter case as well as numeric strings;
                ' for example, "0" gives False and "1" gives True. Any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
