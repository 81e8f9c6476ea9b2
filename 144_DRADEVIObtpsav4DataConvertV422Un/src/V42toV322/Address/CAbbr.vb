' Exposes V42-to-V322 conversion of address-book entries, with overloads for whole collections and
' for single entries, each passed straight through to the same-named member. Two private helpers
' sit beside them: one classifies an entry's send mode as allowed or not, and one turns a text
' flag into a Boolean, treating an empty value as False.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V42toV322.Address

    Public Class CAbbr

#Region "'Protected Methods CAbbr"

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV322.Device.Address.CAbbrCollection

            Return DataConvertV42.UnityToUnity.V42toV322.Address.CAbbr.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' The start index and the Integer result are not examined here, and destList is ByRef so a
        ''' replaced collection can reach the caller.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection, ByRef destList As DataObjectV322.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Return DataConvertV42.UnityToUnity.V42toV322.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Only the Box, IpAddressFax and Ifax send modes give False; every other mode, listed or
        ''' not, gives True, so an entry whose mode is Ifax yields False and one in Email yields
        ''' True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV42.Device.Address.CAbbr) As Boolean

            Dim blnRet As Boolean

            Select Case source.WhatIsMySendMode()
                Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.Box, _
                     DataObjectV42.Device.Common.CEnumDefine.SendModeType.IpAddressFax, _
                     DataObjectV42.Device.Common.CEnumDefine.SendModeType.Ifax
                    blnRet = False
                Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.Fax, _
                     DataObjectV42.Device.Common.CEnumDefine.SendModeType.Email, _
                     DataObjectV42.Device.Common.CEnumDefine.SendModeType.Ftp, _
                     DataObjectV42.Device.Common.CEnumDefine.SendModeType.Smb, _
                     DataObjectV42.Device.Common.CEnumDefine.SendModeType.WebDav
                    blnRet = True
                Case Else
                    ' Modes added to the enum later fall here and count as enabled, the same as
                    ' the explicitly listed ones.
                    blnRet = True
            End Select

            Return blnRet

        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.Address.CAbbr, ByRef dest As DataObjectV322.Device.Address.CAbbr) As DataObjectV322.Device.Address.CAbbr

            Return DataConvertV42.UnityToUnity.V42toV322.Address.CAbbr.ConvertItem(source, dest)

        End Function

        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic, Nothing compares equal to "", so a missing value also returns False
            ' instead of reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True"/"False" in any letter case and numeric text (nonzero
                ' becomes True, so "0" gives False and "1" gives True); any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' Collection overload; the single-entry overload below is chosen when one CAbbr is passed.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV322.Device.Address.CAbbrCollection

            Return DataConvertV42.UnityToUnity.V42toV322.Address.CAbbr.Convert(sourceList)

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CAbbr) As DataObjectV322.Device.Address.CAbbr

            Return DataConvertV42.UnityToUnity.V42toV322.Address.CAbbr.Convert(source)

        End Function

#End Region

    End Class

End Namespace
