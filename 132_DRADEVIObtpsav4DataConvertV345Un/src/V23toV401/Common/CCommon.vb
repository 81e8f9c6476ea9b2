Imports System
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V23toV401.Common
Public Class CCommon

    ''' <summary>
    ''' EditFlagの変換を行うEditFlag
    ''' </summary>
    ''' <param name="objEditFlag">[in] EditFlag</param>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
        ' If objEditFlag matches none of the seven cases below, this keeps its default value, the
        ' V401 member equal to zero.
        Dim objResult As DataObjectV401.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.ADD
                objResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.ADD

            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CHANGE
                objResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.CHANGE

            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DELETE
                objResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.DELETE

            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.INHERIT
                objResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.INHERIT

            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NO_CHENGE
                objResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NO_CHENGE

            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NO_CHENGE_DEVICE
                objResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NO_CHENGE_DEVICE

            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NO_DEVICE
                objResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NO_DEVICE
        End Select

        Return (objResult)

    End Function

    ''' <summary>
    ''' Nothing compares equal to "" in Visual Basic, so both Nothing and "" return False.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return (False)
        Else
            ' CBool accepts "True" or "False" and numeric text, where "0" gives False and "1"
            ' gives True. Any other text throws InvalidCastException.
            Return (CBool(strParam))
        End If

    End Function

End Class
End Namespace
