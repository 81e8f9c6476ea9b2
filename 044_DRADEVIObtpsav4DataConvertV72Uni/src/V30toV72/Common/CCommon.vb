Option Explicit On
Option Strict On

Namespace V30toV72.Common

    ''' <summary>
    ''' Helpers shared by the V30 to V72 converters.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Maps each V30 edit flag to the V72 member of the same name. A value not listed leaves
        ''' the result at the V72 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

            Dim enmEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Add
                    enmEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Change
                    enmEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Change
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete
                    enmEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Init
                    enmEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Init
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Nochange
                    enmEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Nochange
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NoTarget
                    enmEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NoTarget
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Unknown
                    enmEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Unknown

            End Select

            Return enmEditFlag

        End Function

        'v3.0データをブール値に変換
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            '''空白の場合には、0とする?!
            If strParam = String.Empty Then
                ' Nothing also equals String.Empty under VB string comparison, so both give False
                ' instead of reaching the conversion.
                Return False
            End If

            ' Accepts "True" or "False" in any case and numeric text, where zero is False. Any
            ' other text throws InvalidCastException.
            Return CType(strParam, Boolean)

        End Function


    End Class
End Namespace
