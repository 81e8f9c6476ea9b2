' Shared helpers for the V34-to-V52 converters. They map an edit-flag value between the two data
' object versions and turn string flag values into Booleans.
Namespace V34tov52.Common
    Public Class CCommon

        '************************************************************************
        ' Function   ：データオブジェクト(V3.6)の編集フラグ をデータオブジェクト(v5.2)の編集フラグに変換
        ' Comment    ：2013/04/16
        ' Parameter  ： objEditFlag: 編集フラグ
        ' Return     ： 編集フラグ(v5.2)
        '************************************************************************
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag
            ' enmEditFlag is never assigned. Any V34 value not matched below falls through and
            ' returns the V52 enum's default (zero) value.
            Dim enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag

            ' Members are matched by name, each to the same-named V52 member, so the result does
            ' not depend on the two enums having the same numeric values.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return enmEditFlag
        End Function

        ''' <summary>
        ''' An empty string, or Nothing (which VB string comparison treats as equal to ""), yields
        ''' False. Any other text goes through VB's String-to-Boolean conversion.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim blnResult As Boolean = False
            If strParam = "" Then
                blnResult = False
            Else
                ' CType accepts "True"/"False" in any case and numeric text, with nonzero meaning
                ' True. For example, "1" gives True, "0" gives False, and "abc" throws
                ' InvalidCastException.
                blnResult = CType(strParam, Boolean)
            End If
            Return blnResult
        End Function

    End Class
End Namespace
