' Maps the v5211 edit-flag enumeration onto the v3.2 one, member by member of the same name.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common


Namespace v5211toV32.Common

    Public Class CCommon
        ''' <summary>
        ''' Convert EditFlag
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            ' Never assigned, so returning it yields the default (zero) value of the v3.2 enum.
            Dim eReturnEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed members returns the v3.2 member of the same name.
            Select Case objEditFlag
                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified

                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended

                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered

                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError

                Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate


                Case Else
                    ' Any other input, such as a value defined only in v5211, gets the v3.2
                    ' default instead of raising an error.
                    Return eReturnEditFlag
            End Select
        End Function
    End Class
End Namespace
