' Holds an edit-flag converter that ignores its input and returns a fixed value.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV32.Common

#Region " Common Class "
    ''' <summary>共通クラス</summary>
    Public Class CCommon

        ''' <summary>
        ''' 変換機能（編集フラグ）
        ''' </summary>
        ''' <remarks>
        ''' あえて行わない
        ''' </remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObject.Device.Common.CEnumDefine.EEditFlag _
                                               ) As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            ' Nothing for an enum type is its zero value, so every input flag maps to that.
            Return Nothing

        End Function

    End Class

#End Region

End Namespace
