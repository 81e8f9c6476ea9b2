' Converts V42 phone-book entries and their collections into the V41 model aliased as Vb by
' delegating each public function to the same-named function of UnityToUnity's V42toV41 CAbbr
' class. Two private helpers work locally. One decides from an entry's send mode whether it counts
' as enabled, and the other turns a text flag into a Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports Vb = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V42toV41.Address
Public Class CAbbr

#Region "電話帳(UserFunction)設定"
    '電話帳(UserFunction)設定コレクション作成
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As Vb.Device.Address.CAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Address.CAbbr.CreateCollection(sourceList)
    End Function

    '電話帳(UserFunction)設定コレクション作成
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection, _
                                   ByRef destList As Vb.Device.Address.CAbbrCollection, _
                                   ByVal intStartIndex As Integer) As Integer
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Starts from True and clears it only for the NotRegistered and GroupAbbr send modes, so every
    ''' other mode leaves the entry enabled.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV42.Device.Address.CAbbr) As Boolean

        Dim bolResult As Boolean = True

        '送信モードを取得
        Dim result As SendModeType

        result = source.WhatIsMySendMode

        Select Case result
            Case SendModeType.NotRegistered
                bolResult = False
            Case SendModeType.NotRegistered
                bolResult = False
            Case SendModeType.GroupAbbr
                bolResult = False
        End Select

        Return bolResult
    End Function

    '電話帳(UserFunction)設定へ変換
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.Address.CAbbr, _
                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As Vb.Device.Address.CAbbr
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Address.CAbbr.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' An empty string gives False instead of being handed to CBool. Under VB string comparison a
    ''' Nothing string also equals "" and so gives False. Other text goes to CBool, so "True" or "1"
    ''' gives True and "0" gives False, while text CBool cannot read raises an exception.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        Dim bolResult As Boolean

        If strParam = "" Then
            bolResult = False
        Else
            bolResult = CBool(strParam)
        End If

        Return bolResult
    End Function

    ''' <summary>
    ''' The two Convert overloads are chosen by argument type, taking either a whole collection or a
    ''' single entry.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As Vb.Device.Address.CAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Address.CAbbr.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CAbbr) As Vb.Device.Address.CAbbr
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Address.CAbbr.Convert(source)
    End Function

#End Region

End Class
End Namespace
