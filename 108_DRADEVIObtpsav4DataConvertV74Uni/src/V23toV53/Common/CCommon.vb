Imports DRADEVIO.bt.psa.v2

Namespace V23toV53.Common
Public Class CCommon
    ''' <summary>
    ''' EnumをV5.3専用に置き換える
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        ' Each V2.3 flag maps to the V5.3 flag of the same name. A value not listed falls out of
        ' the Select, and the function returns the enum's default value, zero.
        Select Case objEditFlag
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Del
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Del
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Edit
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.EditAdd
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.EditAdd
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NoUpdate
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NoUpdate
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotExistSet
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotExistSet
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Update
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Update
        End Select
    End Function

    ''' <summary>
    ''' An empty string and Nothing both give False, because VB treats Nothing as equal to "". Other
    ''' text goes through CType, so "True" or "1" gives True, and text such as "yes" throws
    ''' InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CType(strParam, Boolean)
        End If
    End Function
End Class
End Namespace
