' Maps V51 common values to their V53 counterparts: edit flags by name, and function-limit strings
' reduced for monochrome use.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V51toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Each V51 edit flag maps to the V53 member of the same name. A value that matches none of
        ''' the seven cases leaves the Select with no Return, so the function yields the V53 enum's
        ''' default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function


        ''' <summary>
        ''' Reduces a function-limit string to All or Off. Nothing gives an empty string, All and
        ''' Off pass through, BlackOnly becomes All, and any other string becomes Off.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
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
    End Class
End Namespace
