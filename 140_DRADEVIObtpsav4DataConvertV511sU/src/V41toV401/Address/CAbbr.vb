' Converts V41 abbreviated-dial address entries to V401 form. MoveCollection is written out here:
' it walks the source list and drops FAX, filing-box and IFAX entries through IsEnableSendMode. It
' converts each kept entry with ConvertItem, appends it to destList, and returns the start index
' advanced by the number appended. CreateCollection, both Convert overloads and ConvertItem
' forward directly to DataConvertV41.UnityToUnity.V41toV401.Address.CAbbr.
Namespace V41toV401.Address
Public Class CAbbr
#Region "Public　Method"

#Region "PSA-->ROM"


    ''' <summary>
    ''' コレクション間を変換するメソッド
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <returns>変換先コレクション</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV401.Device.Address.CAbbrCollection

        Return DataConvertV41.UnityToUnity.V41toV401.Address.CAbbr.CreateCollection(sourceList)

    End Function

    ''' <summary>
    ''' コレクション間を変換するメソッド
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <returns>次の開始位置</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection, _
             ByRef destList As DataObjectV401.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        ' Counts only entries actually added, so skipped send modes do not advance the returned
        ' index.
        Dim count As Integer = 0

        ' An empty sourceList skips the loop and returns intStartIndex unchanged; sourceList and
        ' destList must not be Nothing.
        For i As Integer = 0 To sourceList.Count - 1

            If Not (IsEnableSendMode(sourceList.Item(i))) Then

                Continue For

            End If

            ' A fresh V401 object per entry keeps appended items distinct; ConvertItem may still
            ' replace it through its ByRef parameter, hence the assignment.
            Dim targetItem As New DataObjectV401.Device.Address.CAbbr

            '・アイテム変換メソッドへ委譲
            targetItem = ConvertItem(sourceList.Item(i), targetItem)

            destList.Add(targetItem)

            count = count + 1

        Next

        ' intStartIndex is never used as a list position, only as the base of the result. For
        ' example, a start of 5 with ten entries, three of them FAX, gives 5 + 7 = 12.
        Return intStartIndex + count

    End Function


    ''' <summary>
    ''' V40以降では下記のモードタイプは使用しません。
    ''' FAX、ファイリングボックス、IFAX
    ''' </summary>
    ''' <param name="source">宛先情報データ</param>
    ''' <returns>true:使用,false:使用しない</returns>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV41.Device.Address.CAbbr) As Boolean

        ' Any send mode other than these three is kept.
        Select Case source.WhatIsMySendMode
            Case DataObjectV41.Device.Common.CEnumDefine.SendModeType.FAXMODE, _
            DataObjectV41.Device.Common.CEnumDefine.SendModeType.FilingBoxMode, _
            DataObjectV41.Device.Common.CEnumDefine.SendModeType.IFAXMODE
                Return False
        End Select
        Return True

    End Function
    ''' <summary>
    ''' 文字列をbooleanに変換するメソッド
    ''' </summary>
    ''' <param name="strParam">文字列</param>
    ''' <returns>boolean値</returns>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' Empty text becomes False. Other text goes to CBool, so "True", "False" or numeric text
        ' such as "0" convert, and anything else throws InvalidCastException.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' コレクションを変換するメソッド
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <returns>変換先コレクション</returns>
    Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV401.Device.Address.CAbbrCollection

        Return DataConvertV41.UnityToUnity.V41toV401.Address.CAbbr.Convert(sourceList)

    End Function


    ''' <summary>
    ''' アイテムを変換するメソッド
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.Address.CAbbr, ByRef dest As DataObjectV401.Device.Address.CAbbr) As DataObjectV401.Device.Address.CAbbr

        Return DataConvertV41.UnityToUnity.V41toV401.Address.CAbbr.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' アイテムを変換するメソッド
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換先</returns>
    Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CAbbr) As DataObjectV401.Device.Address.CAbbr
        Return DataConvertV41.UnityToUnity.V41toV401.Address.CAbbr.Convert(source)
    End Function

#End Region
#End Region
End Class
End Namespace
