' Shared helpers that translate V51 enum and string values into their V5211 form. GetEditFlag maps
' each edit flag by name. ConvertFunctionLimitForMonochrom narrows a function-limit string down to
' either "All" or "Off".
Imports mfplistCommon = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace V51tov5211.Common

  Public Class CCommon

#Region ".. Methode .."

    ''' <summary>
    ''' Each case maps by member name rather than by number, so the result holds even if the two
    ''' enums number their members differently.
    ''' </summary>
    Public Shared Function GetEditFlag(objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As mfplistCommon.CEnumDefine.EEditFlag
      Select Case objEditFlag

        Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
          Return mfplistCommon.CEnumDefine.EEditFlag.Modified

        Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
          Return mfplistCommon.CEnumDefine.EEditFlag.Appended

        Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
          Return mfplistCommon.CEnumDefine.EEditFlag.Deleted

        Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
          Return mfplistCommon.CEnumDefine.EEditFlag.Registered

        Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Return mfplistCommon.CEnumDefine.EEditFlag.NotRegistered

        Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
          Return mfplistCommon.CEnumDefine.EEditFlag.OnError

        Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
          Return mfplistCommon.CEnumDefine.EEditFlag.OnErrorDuplicate

        Case Else
          ' Any value not listed yields the zero default of the V5211 enum instead of raising an
          ' error.
          Return New mfplistCommon.CEnumDefine.EEditFlag
      End Select
    End Function

    ''' <summary>
    ''' convert Funktionstest String für V51 Monochrom
    ''' </summary>
    ''' <param name="source">Quelltext</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source$) As String
      ' Nothing gives an empty string. "All" and "Off" pass through unchanged, and "BlackOnly"
      ' becomes "All"; any other text, including an empty string, becomes "Off".
      If source Is Nothing Then Return ""
      Select Case source
        Case "All"
          Return source
        Case "BlackOnly"
          Return "All"
        Case "Off"
          Return source
        Case Else
          Return "Off"
      End Select
    End Function

#End Region

  End Class
End Namespace
