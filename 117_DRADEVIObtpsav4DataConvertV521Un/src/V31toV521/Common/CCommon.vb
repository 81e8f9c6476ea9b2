' Holds small shared helpers for the v3.1 to v5.2.1 conversion. They map v3.1 edit flags to their
' v5.2.1 equivalents and turn setting strings into Boolean values.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common

Namespace V31toV521.Common
  Public Class CCommon

#Region "EditFlag変換"
    ''' <summary>
    ''' v3.1 EditFlag → v4.0以降 EditFlag変換
    ''' </summary>
    ''' <param name="objEditFlag">変換元のEditFlag</param>
    ''' <returns>変換後のEditFlag</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag

      Dim _EditFlag As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag

      ' Each v3.1 flag maps to the v5.2.1 flag of the same name; a value not listed leaves
      ' _EditFlag at the enum's default zero value, and that is returned.
      Select Case objEditFlag
        Case CEnumDefine.EEditFlag.Modified
          _EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
        Case CEnumDefine.EEditFlag.Appended
          _EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
        Case CEnumDefine.EEditFlag.Deleted
          _EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case CEnumDefine.EEditFlag.Registered
          _EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
        Case CEnumDefine.EEditFlag.NotRegistered
          _EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Case CEnumDefine.EEditFlag.OnError
          _EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
        Case CEnumDefine.EEditFlag.OnErrorDuplicate
          _EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select

      Return _EditFlag
    End Function
#End Region

    ''' <summary>
    ''' bool値に変換する
    ''' </summary>
    ''' <param name="strParam">文字列</param>
    ''' <returns>bool値</returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

      ' In VB a Nothing string also compares equal to "", so both empty and Nothing return False
      ' instead of reaching the conversion below.
      If strParam = "" Then
        Return False
      End If

      ' VB string-to-Boolean conversion accepts True or False in any letter case, and also numeric
      ' text where any nonzero number is True; for example "false" gives False, "1" gives True,
      ' and "abc" throws InvalidCastException.
      Return CType(strParam, Boolean)

    End Function

  End Class
End Namespace
