' Shared helpers that the V34-to-V54 converters use for values whose form differs between the two
' versions. GetEditFlag maps the edit-flag enumeration from one enum type to the other by member
' name. ChengeBoolean turns V34 setting strings into Booleans. The auth-setting converter calls
' both while it copies its flags.
Imports System
Imports SRC = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DEST = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV54

Namespace V34toV54.Common
  Public Class CCommon
#Region "Method"

#Region "GetEditFlag"
    ''' <summary>
    ''' ÈNjÖ
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As SRC.Device.Common.CEnumDefine.EEditFlag) As DEST.Device.Common.CEnumDefine.EEditFlag

      ' Each V34 flag is matched to the V54 member of the same name, so the mapping holds even if
      ' the two enums number their members differently.
      Select Case objEditFlag

        Case SRC.Device.Common.CEnumDefine.EEditFlag.Modified
            Return DEST.Device.Common.CEnumDefine.EEditFlag.Modified
        Case SRC.Device.Common.CEnumDefine.EEditFlag.Appended
            Return DEST.Device.Common.CEnumDefine.EEditFlag.Appended
        Case SRC.Device.Common.CEnumDefine.EEditFlag.Deleted
            Return DEST.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case SRC.Device.Common.CEnumDefine.EEditFlag.Registered
            Return DEST.Device.Common.CEnumDefine.EEditFlag.Registered
        Case SRC.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Return DEST.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Case SRC.Device.Common.CEnumDefine.EEditFlag.OnError
            Return DEST.Device.Common.CEnumDefine.EEditFlag.OnError
        Case SRC.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Return DEST.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        Case Else

      End Select

    End Function
#End Region

#Region "ÂðÀÞÁýØÝè"
    ''' <summary>
    ''' Booleanl‚É•ÏŠ·
    ''' </summary>
    ''' <param name="strParam">•ÏŠ·ëÛ‚Ì•¶š—ñ</param>
    ''' <returns>true:–¢İ’è</returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
      ' In VB a Nothing string compares equal to "", so a missing value and an empty value both
      ' give False instead of reaching the conversion.
      If (strParam = "") Then
        ChengeBoolean = False
      Else
        ' CType accepts "True" or "False" in any letter case, and numeric text, where nonzero
        ' gives True and "0" gives False; any other text throws InvalidCastException.
        ChengeBoolean = CType(strParam, Boolean)
      End If
    End Function
#End Region


#End Region

  End Class
End Namespace
