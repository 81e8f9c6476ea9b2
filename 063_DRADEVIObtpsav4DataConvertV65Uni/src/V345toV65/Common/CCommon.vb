' Maps an edit-state flag from the V345 enumeration to the member of the same name in the V65
' enumeration. Matching by name keeps the mapping correct even if the two enums use different
' numeric values. The class is shared and stateless.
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
        ' result is never assigned, so it holds the default value of the enum type, which is zero.
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven known members returns early with its same-named V65 member.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            ' Any other value, for example one cast from an integer outside the enum, lands here
            ' and falls through to return the zero default of result.
            Case Else
                'None
        End Select

        Return result
    End Function

End Class
End Namespace
