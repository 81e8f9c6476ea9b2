' Maps the V34 edit flag and the V34 string flags onto V53 values, and the other converters call
' it field by field. GetEditFlag translates each edit-flag member to the V53 member of the same
' name. ChengeBoolean turns a string setting into a Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V34toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Each listed V34 member maps to its same-named V53 member. A value outside the seven
        ''' cases falls through to rEditFlag, which was never assigned, so the result is the V53
        ''' enum's default value (0).
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Dim rEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return rEditFlag
        End Function
        ''' <summary>
        ''' Nothing also counts as empty, because VB string comparison treats Nothing as equal to
        ''' "". Any other string goes through VB's implicit String-to-Boolean conversion: "True" or
        ''' "False" in any case, or a numeric string where nonzero means True. Other text throws
        ''' InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            '未設定の場合は、falseとする
            If strParam = "" Then
                Return False
            End If
            Return strParam
        End Function
    End Class
End Namespace
