' Converts V401 CAbbr entries and collections into V322 ones. The public members are pass-throughs
' to DataConvertV401.UnityToUnity.V401toV322.Address.CAbbr. The two private helpers do their work
' locally: one sorts send modes into two groups, the other turns a string flag into a Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Namespace V401toV322.Address
    ''' <summary>
    ''' V4.0.1 ==> V3.2.2
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
#Region "変換処理"

        ''' <summary>
        ''' 変換メソッド(List<>)
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) As DataObjectV322.Device.Address.CAbbrCollection
            Return (DataConvertV401.UnityToUnity.V401toV322.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' 変換メソッド(List<>)
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection,
                                              ByRef destList As DataObjectV322.Device.Address.CAbbrCollection,
                                              ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, so the caller's collection variable may be replaced by the
            ' delegated method. The returned Integer is passed back unchanged.
            Return (DataConvertV401.UnityToUnity.V401toV322.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex))
        End Function

        ''' <summary>
        ''' Returns False for the SMTP_STA, SMTP_EWB and note send modes and True for every other
        ''' value. For example, a source whose WhatIsMySendMode is SMTP_EWB gives False. A Nothing
        ''' source throws NullReferenceException when the property is read.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV401.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case DataObjectV401.Device.Common.CEnumDefine.SendModeType.SMTP_STA,
                    DataObjectV401.Device.Common.CEnumDefine.SendModeType.SMTP_EWB,
                    DataObjectV401.Device.Common.CEnumDefine.SendModeType.note
                    Return False
                Case Else
            End Select
            ' Reached by the empty Case Else, so any send mode not listed above, including an
            ' unnamed integer value, counts as True.
            Return True
        End Function

        ''' <summary>
        ''' 変換メソッド
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.Address.CAbbr,
                                       ByRef dest As DataObjectV322.Device.Address.CAbbr) _
                                       As DataObjectV322.Device.Address.CAbbr
            Return (DataConvertV401.UnityToUnity.V401toV322.Address.CAbbr.ConvertItem(source, dest))
        End Function

        ''' <summary>
        ''' An empty string returns False before CBool is reached, since CBool would throw on it. VB
        ''' treats Nothing as equal to "", so Nothing also returns False. Otherwise CBool applies:
        ''' "True" or "false" in any letter case convert directly, numeric text gives False for "0"
        ''' and True for "2", and other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If (strParam = "") Then
                Return (False)
            End If

            Return (CBool(strParam))

        End Function

        ' 2009/07/16 Add Function Start -------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) As DataObjectV322.Device.Address.CAbbrCollection
            ' These Convert overloads take no dest argument, so the result comes only from the
            ' return value. The compiler picks the collection or single-item overload from the
            ' argument's declared type.
            Return (DataConvertV401.UnityToUnity.V401toV322.Address.CAbbr.Convert(sourceList))
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CAbbr) As DataObjectV322.Device.Address.CAbbr
            Return (DataConvertV401.UnityToUnity.V401toV322.Address.CAbbr.Convert(source))
        End Function
        ' 2009/07/16 Add Function End ---------------------------------------------------------------------------------
#End Region
    End Class
End Namespace
