' Converts V3.4 values into their V6.13 forms for the converter classes. GetEditFlag maps each
' edit-flag enum member to the V6.13 member of the same name, and ChengeBoolean turns V3.4 string
' flags into Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace V34toV613.Common
    ''' <summary>
    ''' V3.4共通クラス
    ''' </summary>
    ''' <remarks>
    ''' B-4.Dataとの依存関係を蓋するためDataObjectV34.Device.Common.CEnumDefineを参照する箇所を修正するクラス
    ''' </remarks>
    Public Class CCommon

#Region "公開メソッド"

        ''' <summary>
        ''' Maps by member name through seven explicit cases. A value that matches none of them
        ''' reaches End Function without a Return, so the caller gets the V6.13 enum's default
        ''' value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string gives False, and so does Nothing, because VB compares Nothing equal
            ' to "".
            If strParam = "" Then
                Return False
            Else
                ' Other strings go through VB's implicit string-to-Boolean conversion. "True" or
                ' "false" in any letter case and numeric text convert ("0" gives False, "1" gives
                ' True); any other text throws InvalidCastException.
                Return strParam
            End If
        End Function

#End Region

    End Class
End Namespace
