Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.BackupV53
Namespace V30toV53.Common
    ''' <summary>
    ''' Shared helpers for turning V30 values into V53 ones.
    ''' </summary>
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' A flag outside the seven listed leaves the result as Nothing, which for an enum is
            ' its member with value 0.
            GetEditFlag = Nothing
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modify
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modify
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Change
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Change
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Invalid
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Invalid
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Reader
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Reader
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.ReadError
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ReadError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.WriteError
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.WriteError
            End Select
        End Function

        ''' <summary>
        ''' Empty text becomes False, and so does Nothing, because VB compares it equal to "". Other
        ''' text goes through CBool: "True" or "False" in any case, or a number where non-zero is
        ''' True. Anything else throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
