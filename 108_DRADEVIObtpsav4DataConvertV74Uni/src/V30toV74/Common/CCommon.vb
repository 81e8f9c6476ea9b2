' Shared helpers for the V30-to-V74 conversion: one maps each V30 edit-flag value to the V74 enum
' member of the same name, and the other turns a flag stored as text into a Boolean. The other
' converters call both of them.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Namespace V30toV74.Common
    Public Class CCommon


        ''' <summary>
        ''' Chenge enamration into other enamration
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) _
        As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed V30 values maps to the V74 member with the same name. Any
            ' other value falls out of the Select, and the function then returns the default value
            ' of the V74 enum type.
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>
        ''' Converts a text flag to a Boolean and treats missing text as False.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' This check also catches Nothing, because VB compares Nothing as equal to "". Both
            ' therefore yield False instead of failing in the conversion below.
            If strParam = "" Then
                Return False
            End If
            ' VB's string-to-Boolean conversion accepts "True" or "False" in any letter case and
            ' numeric text, where non-zero is True. It throws InvalidCastException for any other
            ' text.
            Return CType(strParam, Boolean)
        End Function


    End Class
End Namespace
