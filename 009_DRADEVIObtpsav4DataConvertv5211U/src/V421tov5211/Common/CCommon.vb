' Maps each V421 edit flag to the V5211 flag of the same name, so a record's edit state carries
' over through conversion.
Namespace V421tov5211.Common
Public Class CCommon

    ''' <summary>   Geteditflag. </summary>
    '''
    ''' <remarks>   </remarks>
    '''
    ''' <param name="objEditFlag">  The object edit flag. </param>
    '''
    ''' <returns>   The editflag. </returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
        ' Each known member is matched by name rather than cast by number, so the mapping holds
        ' even if the two enums number their members differently.
        Select Case objEditFlag
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            ' An unlisted value fails the assertion in debug builds; the function then falls
            ' through to End Function and returns the enum's default value, zero.
            Case Else
                Debug.Assert(False)
        End Select

    End Function

End Class
End Namespace
