' Maps shared values from V51 to V60. GetEditFlag translates each edit-flag member to the V60
' member of the same name. ConvertFunctionLimitForMonochrom rewrites a function-limit string so
' that "BlackOnly" becomes "All" and unknown values become "Off".
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V51toV60.Common
    Public Class CCommon
        ''' <summary>
        ''' Matches by member rather than by numeric value, so the mapping holds even if the two
        ''' enums number their members differently.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else 'Default case
            End Select

        End Function
        ''' <summary>
        ''' CR0014-009
        ''' </summary>
        Public Overloads Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
            ' Nothing becomes an empty string, which is not one of the values handled below.
            If source Is Nothing Then Return ""
            ' "All" and "Off" pass through unchanged, "BlackOnly" is widened to "All", and any
            ' other string, for example "Color", becomes "Off".
            Select Case source
                Case "All"
                    Return source
                Case "BlackOnly"
                    Return "All"
                Case "Off"
                    Return source
                Case Else 'Default case
                    Return "Off"
            End Select
        End Function
    End Class
End Namespace
