' Maps an edit-state flag from the V5.12s enum to the V5.0 enum of the same name, one named member
' at a time, so the mapping follows member names rather than numeric values.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common

Namespace V512stoV50.Common
	Public Class CCommon
		''' <summary>
		''' 変換機能 EEditFlag
		''' </summary>
		''' <param name="objEditFlag">元のEEditFlag</param>
		''' <returns>変換後のEEditFlag</returns>
		''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            Dim buf As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            ' The Case labels use CEnumDefine from the imported V5.12s namespace, which matches
            ' the parameter's type.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

			' This line is reached only for a value outside the seven listed members. buf is never
			' assigned, so the result is the default value (0) of the V5.0 enum.
			Return buf
		End Function
	End Class
End Namespace
