' Provides shared helpers for the V23-to-V421 conversion: an edit-flag mapping and a
' string-to-Boolean parse. The Imports brings the V23 CEnumDefine into scope, so the unqualified
' EEditFlag parameter below is the V23 enum, while the result is the fully qualified V421 enum.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Namespace V23toV421.Common
    Public Class CCommon


        ''' <summary>
        ''' Maps each of the seven listed V23 edit flags to the V421 member of the same name; for
        ''' example, V23 Deleted yields V421 Deleted.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Case EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Case EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Case EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Case EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' Any other V23 value reaches this line, and Nothing converts to the zero value of the
            ' V421 enum.
            Return Nothing
        End Function



        ''' <summary>
        ''' Change boolean
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to "", so both an empty string
            ' and Nothing return False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" and "False" in any case as well as numeric text, so "0"
                ' gives False and "5" gives True; any other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function


    End Class
End Namespace
