' Translates a V345 edit-state flag into the V71 flag of the same name. The mapping therefore
' holds by member name, even if the numeric values of the two enums differ.
Imports DRADEVIO.bt.psa.v4.DataConvertV23.Plugin.Utility.DataConverter

Namespace V345toV71.Common

    Public Class CCommon

#Region " Methods "

        ''' <summary>
        ''' GetEditFlag
        ''' </summary>
        ''' <param name="objEditFlag">objEditFlag</param>
        ''' <returns>EditFlag</returns>
        ''' <remarks>EditFlag</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV71.Device.Common.CEnumDefine.EEditFlag

            Dim dest As DataObjectV71.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed members maps to its namesake; for example, V345 Deleted
            ' returns V71 Deleted.
            Select Case objEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' A value that matches no case reaches this line. Here dest was never assigned, so it
            ' holds the enum's zero value.
            Return dest
        End Function

#End Region

    End Class
End Namespace
