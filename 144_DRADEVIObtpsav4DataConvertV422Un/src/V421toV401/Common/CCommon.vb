' Translates a V421 edit-state flag into the V401 enumeration by matching members one to one by
' name.
Imports DRADEVIO.bt.psa.v4

Namespace V421toV401.Common
Public Class CCommon

  ''' <summary>
  ''' 0003495: [Tablet_iWEMC_PJ]Don't Use Latter Value\Maximum Number Ver1.1F\Local Guide 1.0\Enhance\Enhance 4.2.3
  ''' Add function GetEditFlag
  ''' </summary>
  ''' <param name="objEditFlag"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
    Dim objTmp As DataObjectV401.Device.Common.CEnumDefine.EEditFlag

    ' Each of the seven V421 members maps to the V401 member with the same name, so the mapping
    ' does not depend on the two enums sharing numeric values.
    Select Case objEditFlag
      Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
        objTmp = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
      Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
        objTmp = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
      Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
        objTmp = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
      Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
        objTmp = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
      Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        objTmp = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
      Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
        objTmp = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
      Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        objTmp = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
    End Select
    ' A value that matches none of the cases leaves objTmp at its default. The result is then the
    ' V401 member whose underlying value is zero, if one exists, and no error is raised.
    Return objTmp
  End Function

End Class
End Namespace
