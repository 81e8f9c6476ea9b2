Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Namespace V52toV345.Common
Public Class CCommon
    ''' <summary>
    ''' Each listed flag maps to the same member. A value outside these cases falls through to the
    ''' end of the function and returns the enum's zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As EEditFlag
        Select Case objEditFlag
            Case EEditFlag.[New]
                Return EEditFlag.[New]
            Case EEditFlag.Unedit
                Return EEditFlag.Unedit
            Case EEditFlag.Edited
                Return EEditFlag.Edited
            Case EEditFlag.Deleted
                Return EEditFlag.Deleted
            Case EEditFlag.Reference
                Return EEditFlag.Reference
            Case EEditFlag.Obsolete
                Return EEditFlag.Obsolete
            Case EEditFlag.EditNew
                Return EEditFlag.EditNew
        End Select
    End Function
End Class
End Namespace
