Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V345toV65

Namespace V345toV65.Common
''' <summary>
''' CCommonクラス
''' </summary>
''' <remarks></remarks>
''' <history>2009.07.25 v2.3対応</history>
Public Class CCommon

    ''' <summary>
    ''' GetEditFlag
    ''' </summary>
    ''' <param name="objEditFlag">EEditFlag</param>
    ''' <returns>EEditFlag</returns>
    ''' <remarks></remarks>
    ''' <history>2009.11.16 SRR-SO080100-008</history>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag

        ' Each v3.45 flag maps by name to the v6.5 flag of the same name, not by numeric value, so
        ' the two enums may number their members differently.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Add
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Add
            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.None
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.None
            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Change
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Change
            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Print
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Print
            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Scan
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Scan
            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.CopyPrint
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.CopyPrint
            Case Else
                'None
        End Select

        ' This is reached only for a value not listed above. Result is never assigned, so the
        ' default (zero) value of the v6.5 EEditFlag is returned.
        Return result
    End Function

End Class
End Namespace
