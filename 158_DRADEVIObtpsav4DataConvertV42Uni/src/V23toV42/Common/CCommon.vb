' Maps V23 edit-state values to the V42 enum and parses setting strings as Boolean; both helpers
' are shared, stateless and independent of each other.
Imports System.Xml.Serialization

Namespace V23toV42.Common

    Public Class CCommon

        ''' <summary>
        ''' V23型の設定状態を新型に変換する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            ' Seven states map by name, such as Appended to Appended or OnErrorDuplicate to
            ' OnErrorDuplicate; a value outside them reaches End Function with no Return and
            ' yields the V42 enum's default value.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
        ''' <summary>
        ''' 文字列指定されているものをBoolean値に変換する
        ''' </summary>
        ''' <param name="strParam">変換対象文字列</param>
        ''' <returns>変換後数値</returns>
        ''' <remarks>空文字列の場合は、False返却</remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            '空文字列の場合
            If strParam = "" Then
                ' Because VB string equality counts Nothing as empty, a Nothing argument also
                ' returns False here.
                Return False

            End If
            ' Numeric text converts by value, so "0" gives False and "-1" or "2" gives True;
            ' "true" and "FALSE" parse regardless of case, and other text such as "abc" throws
            ' InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class

End Namespace
