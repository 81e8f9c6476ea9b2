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
        ''' Maps each V3.4 edit flag to the V6.13 flag of the same name. A value that is not listed
        ''' falls through the Select, and the function then returns the V6.13 enum's default value
        ''' of zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
                    Return CEnumDefine.EEditFlag.Add
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return CEnumDefine.EEditFlag.Delete
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Developing
                    Return CEnumDefine.EEditFlag.Developing
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NewDevelop
                    Return CEnumDefine.EEditFlag.NewDevelop
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
                    Return CEnumDefine.EEditFlag.None
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Update
                    Return CEnumDefine.EEditFlag.Update
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Reset
                    Return CEnumDefine.EEditFlag.Reset
            End Select
        End Function

        ''' <summary>
        ''' An empty string gives False, and so does Nothing, which VB compares equal to "".
        ''' Anything else uses the standard String-to-Boolean conversion: "True"/"False" in any
        ''' case, or a number where nonzero is True. Other text throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return strParam
            End If
        End Function

#End Region

    End Class
End Namespace
