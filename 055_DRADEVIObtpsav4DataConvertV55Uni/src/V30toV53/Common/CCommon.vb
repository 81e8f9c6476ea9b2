' Holds shared helpers the V30toV53 converters use for values whose type differs between the two
' models. GetEditFlag translates a v3.0 edit flag to its v5.3 counterpart, and ChengeBoolean turns
' the v3.0 string flags into Boolean values.
Imports System
Imports System.Linq
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V30toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' Return edit flag for comparison.
        ''' </summary>
        ''' <param name="objEditFlag">Edit flag for conversion</param>
        ''' <returns>Edit flag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven v3.0 flags maps to the v5.3 member of the same name. Matching by
            ' name keeps the result independent of the numeric values the two separate enums
            ' assign.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' Any other v3.0 value yields New EEditFlag, which is the v5.3 enum's zero value,
                ' so unknown input does not throw.
                Case Else
                    ' not matched case
                    Dim enmRet As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
                    Return enmRet
            End Select
        End Function

        ''' <summary>
        ''' Convert string to boolean.
        ''' </summary>
        ''' <param name="strParam">String for conversion</param>
        ''' <returns>False when empty, otherwise the converted value</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string also compares equal to "", so both Nothing and empty give
            ' False. Other text goes through CBool, which accepts "True" or "False" in any case,
            ' or a numeric string such as "0" (False) or "1" (True). Text that is neither makes
            ' CBool throw InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
