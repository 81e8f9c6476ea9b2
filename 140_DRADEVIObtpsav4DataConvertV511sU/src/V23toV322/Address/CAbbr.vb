' Converts V2.3 address abbreviation data to V3.22 by going through V4.0. Each method first turns
' the V2.3 object into its V4.0 form with V23toV40.Address.CAbbr, then hands that to
' V40toV322.Address.CAbbr and returns its result. The item path passes Nothing as the V4.0
' destination, so the first stage is given no object to fill. MoveCollection builds a whole V4.0
' collection with CreateCollection, and only the second stage moves it into the caller's destList
' starting at intStartIndex. No state survives between calls.
Imports DRADEVIO.bt.psa.v2 
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address 
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Namespace V23toV322.Address
    ''' <summary>
    ''' Stateless Shared helpers. The V4.0 intermediate exists only inside each call, so a change to
    ''' either stage (V23toV40 or V40toV322) changes what this class returns.
    ''' </summary>
    Public Class CAbbr

        '------------------------------------------------------------------------------------------
        ' 概要：コレクション（CAbbrCollection）を生成する
        '       V4.0 のコレクションを経由して V3.22 のコレクションを生成する
        '           変換元   ：DataObjectV23.Device.Address.CAbbrCollection
        '           変換先   ：DataObjectV322.Device.Address.CAbbrCollection
        ' 備考：
        '------------------------------------------------------------------------------------------
        '<add v4.00.to v3.22 2012.01.18>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection) As DataObjectV322.Device.Address.CAbbrCollection
            ' V4.0へ
            Dim obj40 As DataObjectV40.Device.Address.CAbbrCollection = V23toV40.Address.CAbbr.CreateCollection(sourceList)

            ' V3.22へ
            Return V40toV322.Address.CAbbr.CreateCollection(obj40)
        End Function
        '------------------------------------------------------------------------------------------
        ' 概要：コレクション（CAbbrCollection）を移送する
        '       V4.0 のコレクションを生成し、V3.22 のコレクションへ移送する
        '           変換元   ：DataObjectV23.Device.Address.CAbbrCollection
        '           変換先   ：DataObjectV322.Device.Address.CAbbrCollection
        ' 備考：
        '------------------------------------------------------------------------------------------
        '<add v4.00.to v3.22 2012.01.18>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection, _
                                   ByRef destList As DataObjectV322.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' V4.0へ
            Dim obj40 As DataObjectV40.Device.Address.CAbbrCollection = V23toV40.Address.CAbbr.CreateCollection(sourceList)

            ' V3.22へ
            Return V40toV322.Address.CAbbr.MoveCollection(obj40, destList, intStartIndex)
        End Function
        '------------------------------------------------------------------------------------------
        ' 概要：アイテム(CAbbr)を変換する
        ' 備考：
        '------------------------------------------------------------------------------------------
        '<add v4.00.to v3.22 2012.01.18>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV23.Device.Address.CAbbr, ByRef dest As DataObjectV322.Device.Address.CAbbr) As DataObjectV322.Device.Address.CAbbr
            ' V4.0へ 
            Dim obj As DataObjectV40.Device.Address.CAbbr = V23toV40.Address.CAbbr.ConvertItem(source, Nothing)

            ' V3.22へ
            Return V40toV322.Address.CAbbr.ConvertItem(obj, dest)
        End Function
        '<----- add-end
    End Class
End Namespace
