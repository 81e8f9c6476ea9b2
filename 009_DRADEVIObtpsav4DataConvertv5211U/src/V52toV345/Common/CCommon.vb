' Maps an edit flag to the identical EEditFlag member, with one case for each of the seven listed
' values.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Namespace V52toV345.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As EEditFlag
        ' A value that matches none of the cases leaves the Select, so the function returns the
        ' enum's default numeric zero.
        Select Case objEditFlag
            Case EEditFlag.Modified
                Return EEditFlag.Modified
            Case EEditFlag.Appended
                Return EEditFlag.Appended
            Case EEditFlag.Deleted
                Return EEditFlag.Deleted
            Case EEditFlag.Registered
                Return EEditFlag.Registered
            Case EEditFlag.NotRegistered
                Return EEditFlag.NotRegistered
            Case EEditFlag.OnError
                Return EEditFlag.OnError
            Case EEditFlag.OnErrorDuplicate
                Return EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
