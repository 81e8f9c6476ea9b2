' Holds shared helpers for the monochrome conversion. GetEditFlag returns each named edit flag
' unchanged. ConvertFunctionLimitForMonochrom reduces a function-limit string to "All" or "Off"
' ("" for Nothing), and "BlackOnly" becomes "All" only when the caller asks for it. The
' CAuthSetting, CTrack and CUser converters call the string mapper on every function-limit field
' they rewrite.
Namespace AllToMonochrom.Common
''' <summary>
''' Class, which execute common task about transfer
''' </summary>
''' <remarks></remarks>
Public Class CCommon


    ''' <summary>
    ''' Convert 'edit flag' to monochrom version
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag
        ' Input and output share one enum type, so each listed member maps to itself.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            ' Any value outside the listed members, such as an undefined number cast to the enum,
            ' gets the enum's default value from New.
            Case Else
                Dim objTemp As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag
                Return objTemp
        End Select
    End Function

    ''' <summary>
    ''' The result is always "All", "Off" or "". For example, ("BlackOnly", True) gives "All",
    ''' ("BlackOnly", False) gives "Off", and any unlisted string, including "", gives "Off".
    ''' </summary>
    Public Shared Function ConvertFunctionLimitForMonochrom(source As String, bBlackToAll As Boolean) As String
        If source Is Nothing Then Return ""

        Select Case source
            Case "All"
                Return source
            Case "BlackOnly"
                ' With bBlackToAll False, control leaves the Select and reaches the final Return
                ' "Off".
                If bBlackToAll Then
                    Return "All"
                End If
            Case "Off"
                Return source

            Case Else
                Return "Off"

        End Select

        ' Reached only by "BlackOnly" with bBlackToAll False, because every other case returns
        ' inside the Select.
        Return "Off"
    End Function
End Class
End Namespace
