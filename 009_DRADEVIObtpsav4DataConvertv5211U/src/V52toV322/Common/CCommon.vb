' Maps an edit flag of the source data model to the matching flag of the destination model, value
' for value.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Namespace V52toV322.Common
Public Class CCommon
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     Convert Data From V52 To V322  </summary>
    ''' <param name="objEditFlag">[In]Edit Flag of V52</param>
    ''' <returns>V322</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As EEditFlag

        ' Each of the seven listed flags maps to itself. Any other value, including one outside
        ' the enum, reaches Return Nothing, which for an enum yields its default zero value.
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
        Return Nothing
    End Function

End Class
End Namespace
