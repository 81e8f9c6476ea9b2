' Holds conversion helpers shared by the V42-to-V74 converters; here it maps the edit flag
' enumeration between the two versions.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V42toV74.Common
	''' <summary>
	''' 各クラスで共通している処理を行う
	''' </summary>
	Public Class CCommon

        ''' <summary>
        ''' 編集区分を取得する
        ''' </summary>
        ''' <param name="objEditFlag">コンバート元編集区分</param>
        ''' <returns>コンバート先編集区分</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            ' fraField is never assigned, so it holds the V74 enum's zero value and is returned
            ' for any V42 value not matched below.
            Dim fraField As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed V42 flags maps to the V74 flag of the same name. The
            ' mapping goes by member name, not numeric value, so a difference in numbering between
            ' the versions does not change the result.
            Select Case objEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' Reached only for unmatched input, such as a V42 value outside the seven named
            ' members.
            Return fraField
        End Function

    End Class

End Namespace
