' Holds two helpers for values moving into the DataObjectV401 model. GetEditFlag maps an
' edit-state enum member by name, and ChengeBoolean turns text into a Boolean. Both are static
' functions with no shared state.
Namespace V23toV401.Common

    '5.11
    '5.2.3
    ' '* Class for Convert
    ' * [4.0.0.0]  '13/07/16
    Public Class CCommon

        '4.0.0
#Region "GetEditFlag "

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag

            ' Never assigned, so it keeps the enum's default zero value. It is returned only for
            ' inputs that no Case matches.
            Dim objNew As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag

            ' Matching is by member, not by number, so the mapping holds even if the two enums
            ' number their members differently. A V23 value outside these seven cases falls
            ' through to the default return below.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return objNew

        End Function
#End Region

#Region "ConvertBoolean "

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            Dim boolParam As Boolean

            ' In Visual Basic a Nothing string also equals "" under =, so both Nothing and "" give
            ' False without reaching CBool.
            If strParam = "" Then
                boolParam = False
            Else
                ' CBool accepts "True" or "False" in any letter case, as well as numeric text,
                ' where "0" gives False and "5" gives True. Other text, such as "yes", throws
                ' InvalidCastException to the caller.
                boolParam = CBool(strParam)
            End If

            Return boolParam

        End Function

#End Region

    End Class

End Namespace
