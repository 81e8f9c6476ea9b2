Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device

Namespace AllToMonochrom.Common
    ''' <summary>
    ''' Shared helpers for the monochrome conversion of V55 device data.
    ''' </summary>
    Public Class CCommon

#Region "GetEditFlag"

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     This function returns the Create/Update/Delete flag by the Current flag and Original flag.
        ''' </summary>
        ''' <param name="objEditFlag">[in]The object Current flag.</param>
        ''' <returns>
        '''     <para>Type: Type is mapped Type)</para>
        '''     <list type="bullet">
        '''         <item>Related item name: objEditFlag</item>
        '''         <item>Related Type name: Common.CEnumDefine.EEditFalg</item>
        '''     </list>   
        ''' </returns>
        ''' ----------------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) _
            As DataObjectV55.Device.Common.CEnumDefine.EEditFlag

            ' Each listed member maps to itself, so for these seven values the result equals the
            ' input.
            Select Case objEditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Values outside the list end here. Nothing for an enum return gives its zero value,
            ' not a null.
            Return Nothing
        End Function

#End Region

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     This function converts the function limit string to a string usable by monochrome devices.
        ''' </summary>
        ''' <param name="source">[in]The string to convert.</param>
        ''' <param name="bBlackToAll">[in]Indicate whether convert black value to all or not.</param>
        ''' <returns>
        '''     <para>Type: String</para>
        ''' </returns>
        ''' ----------------------------------------------------------------------------
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, ByVal bBlackToAll As Boolean) _
            As String
            ' A null limit gives an empty string instead of "Off". Every other input ends as "All"
            ' or "Off", so "BlackOnly" never survives.
            If source Is Nothing Then
                Return ""
            End If

            Select Case source
                Case "All"
                    Return source

                Case "BlackOnly"
                    If bBlackToAll Then
                        Return "All"
                    End If

                Case "Off"
                    Return source

                ' Any unlisted string, including an empty one, becomes "Off".
                Case Else
                    Return "Off"

            End Select

            ' Reached only by "BlackOnly" with bBlackToAll False. ("BlackOnly", False) gives
            ' "Off", while ("BlackOnly", True) gives "All".
            Return "Off"
        End Function

    End Class

End Namespace
