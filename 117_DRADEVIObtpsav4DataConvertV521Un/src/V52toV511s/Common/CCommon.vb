' Maps an edit flag to the matching value of the same enum, with one Case for each listed value.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine

Namespace V52toV511s.Common
Public Class CCommon

    ''' <summary> 
    ''' 現在の編集情報を取得する 
    ''' </summary> 
    Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As EEditFlag
        ' If no Case matches, this variable is never assigned and keeps the enum's zero value.
        ' That zero value is what GetEditFlag returns for any value not listed below.
        Dim retEditFlag As EEditFlag

        Select Case objEditFlag
            Case EEditFlag.Modified
                retEditFlag = EEditFlag.Modified
            Case EEditFlag.Appended
                retEditFlag = EEditFlag.Appended
            Case EEditFlag.Deleted
                retEditFlag = EEditFlag.Deleted
            Case EEditFlag.Registered
                retEditFlag = EEditFlag.Registered
            Case EEditFlag.NotRegistered
                retEditFlag = EEditFlag.NotRegistered
            Case EEditFlag.OnError
                retEditFlag = EEditFlag.OnError
            Case EEditFlag.OnErrorDuplicate
                retEditFlag = EEditFlag.OnErrorDuplicate
        End Select

        Return retEditFlag

    End Function

End Class
End Namespace
