' Maps an edit flag value from the V611 data objects to the member of the same name in the V72
' data objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V611toV72.Common

    Public Class CCommon

        ''' <summary>
        ''' Get CommonDefine.EditFlag
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            ' Never assigned, so it holds the V72 enum's default value of zero; it is returned
            ' only for a source value that none of the cases match.
            Dim iReturn As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Dim eEditFlag As DataObjectV611.Device.Common.CEnumDefine.EEditFlag = objEditFlag
            ' Each of the seven known flags maps by member name, so the result does not depend on
            ' the numeric values the two enums give their members. For example, Deleted yields the
            ' V72 Deleted member.
            Select Case eEditFlag
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return iReturn
        End Function
    End Class
End Namespace
