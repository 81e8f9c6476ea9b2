' Normalizes values for a monochrome device target while data is converted to the V5.1 objects.
' GetEditFlag passes an edit flag through a case-by-case copy. ConvertFunctionLimitForMonochrom
' folds a string function-limit setting down to a small fixed set of results. Both are shared,
' stateless functions, and the UserAuth converters beside them call the second one on each string
' limit field they rewrite.
Namespace AllToV51Monochrom.Common

    Public Class CCommon
        ''' <summary>
        ''' Change the edit flag.
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag
            ' Starts at the enum's default value, so a flag outside the seven listed members comes
            ' back as that default value rather than as itself.
            Dim objResult As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag
            ' Each listed member maps to the identical member, e.g. Deleted in gives Deleted out,
            ' so for those seven members the call returns its input.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                    objResult = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                    objResult = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objResult = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    objResult = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    objResult = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                    objResult = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objResult = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return objResult
        End Function

        ''' <summary>
        ''' Convert for MonoChromMachine.
        ''' Source value is "All"                   -> "All". 
        '''               is "BlackOnly"            "All".
        '''               is "Off"                  "Off".
        '''               is other                  "Off".
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
            Dim result As String
            ' Nothing is kept apart from every other input: it yields an empty string, while any
            ' non-Nothing text that matches no case falls to Case Else and yields "Off".
            If source Is Nothing Then
                result = ""
            Else
                Select Case source
                    Case "All"
                        result = source
                    ' "BlackOnly" is the only input turned into a different allowed value, so the
                    ' result only ever holds "All", "Off" or the empty string.
                    Case "BlackOnly"
                        result = "All"
                    Case "Off"
                        result = source
                    Case Else
                        ' For example "ColorOnly", or any other value not listed above, comes back
                        ' as "Off".
                        result = "Off"
                End Select
            End If
            Return result
        End Function

    End Class
End Namespace
