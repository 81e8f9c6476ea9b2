' Maps a V401 edit flag to the V53 edit-flag value of the same name, case by case.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports V53Device = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V401Device = DRADEVIO.bt.psa.v4.DataObjectV401.Device

Namespace V401toV53.Common
Public Class CCommon

    ''' <summary>
    ''' A value matched by no Case falls out of the Select and the function returns the enum's
    ''' default value, 0, through Visual Basic's implicit return.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V401Device.Common.CEnumDefine.EEditFlag) As V53Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag

            Case V401Device.Common.CEnumDefine.EEditFlag.Modified
                Return V53Device.Common.CEnumDefine.EEditFlag.Modified
            Case V401Device.Common.CEnumDefine.EEditFlag.Appended
                Return V53Device.Common.CEnumDefine.EEditFlag.Appended
            Case V401Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V53Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V401Device.Common.CEnumDefine.EEditFlag.Registered
                Return V53Device.Common.CEnumDefine.EEditFlag.Registered
            Case V401Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return V53Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V401Device.Common.CEnumDefine.EEditFlag.OnError
                Return V53Device.Common.CEnumDefine.EEditFlag.OnError
            Case V401Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V53Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

End Class
End Namespace
