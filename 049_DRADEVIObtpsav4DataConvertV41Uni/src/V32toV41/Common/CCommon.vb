Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Namespace V32toV41.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As Device.Common.CEnumDefine.EEditFlag
            Dim nEditFlag As Device.Common.CEnumDefine.EEditFlag
            ' Values are matched by name, so the two enums may number their members differently.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OverWrite
                    nEditFlag = Device.Common.CEnumDefine.EEditFlag.OverWrite
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotSet
                    nEditFlag = Device.Common.CEnumDefine.EEditFlag.NotSet
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.AddNotExist
                    nEditFlag = Device.Common.CEnumDefine.EEditFlag.AddNotExist
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.AddForce
                    nEditFlag = Device.Common.CEnumDefine.EEditFlag.AddForce
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Delete
                    nEditFlag = Device.Common.CEnumDefine.EEditFlag.Delete
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.AddForceWin
                    nEditFlag = Device.Common.CEnumDefine.EEditFlag.AddForceWin
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OverWriteWin
                    nEditFlag = Device.Common.CEnumDefine.EEditFlag.OverWriteWin
            End Select
            ' A value not listed above leaves the enum's default of zero.
            Return nEditFlag
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim bParam As Boolean
            ' In VB a Nothing string also equals "", so both give False.
            If strParam = "" Then
                bParam = False
            Else
                ' Implicit conversion accepts "True" or "False" in any case, or a number, where
                ' nonzero gives True; any other text throws InvalidCastException.
                bParam = strParam
            End If
            Return bParam
        End Function
    End Class
End Namespace
