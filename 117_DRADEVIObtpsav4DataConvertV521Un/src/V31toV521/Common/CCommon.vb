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

      ' Each v3.1 flag maps to the v4 flag of the same name. A value not listed here leaves
      ' _EditFlag at the v4 enum's zero value.
      Select Case objEditFlag
        Case CEnumDefine.EEditFlag.Add
          _EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Add
        Case CEnumDefine.EEditFlag.Delete
          _EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Delete
        Case CEnumDefine.EEditFlag.Edit
          _EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Edit
        Case CEnumDefine.EEditFlag.AddUse
          _EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.AddUse
        Case CEnumDefine.EEditFlag.DeleteUse
          _EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.DeleteUse
        Case CEnumDefine.EEditFlag.EditUse
          _EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.EditUse
        Case CEnumDefine.EEditFlag.Undefine
          _EditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Undefine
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

      ' Nothing also compares equal to "" in Visual Basic, so both Nothing and an empty string
      ' give False instead of an exception.
      If strParam = "" Then
        Return False
      End If

      ' Accepts "True"/"False" in any case and numeric text, where zero is False and anything else
      ' True; other text throws InvalidCastException.
      Return CType(strParam, Boolean)

    End Function

  End Class
End Namespace
