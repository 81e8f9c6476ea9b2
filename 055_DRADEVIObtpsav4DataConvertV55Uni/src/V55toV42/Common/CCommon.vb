Namespace V55toV42.Common
    ''' <summary>
    ''' Shared helpers for the V55 to V42 conversion.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' Get Edit Flag V55 to V42
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            ' Each V55 edit flag maps to the V42 member of the same name. A value not listed in
            ' the Select leaves objResult at the zero value of the V42 enum.
            Dim objResult As v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Add
                    objResult = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
                Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Delete
                    objResult = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Delete
                Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NOOP
                    objResult = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NOOP
                Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Read
                    objResult = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Read
                Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Unknown
                    objResult = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Unknown
                Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Update
                    objResult = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Update
                Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Copy
                    objResult = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Copy

            End Select
            Return objResult
        End Function

    End Class
End Namespace
