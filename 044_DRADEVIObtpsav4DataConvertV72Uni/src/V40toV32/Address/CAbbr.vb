' Handles V4.0 to V3.2 conversion of member registration lists. Each public method passes its
' arguments straight to the like-named method of
' DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr and returns that result unchanged. The class
' holds no state, so its methods can be called in any order. Two private helpers check a send mode
' and turn a string into a Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v3
Namespace V40toV32.Address
    ''' <summary>
    ''' メンバー登録先リストのデータをV32クラスに変換します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' CAbbrCollectionオブジェクトの新しいインスタンスを生成します。
        ''' </summary>
        ''' <param name="sourceList">CAbbrCollectionオブジェクト</param>
        ''' <returns>V3.2のCAbbrCollectionオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CAbbrCollection) As DataObjectV32.Device.Address.CAbbrCollection
            ' Building the new V3.2 collection happens entirely in the delegate; this wrapper adds
            ' no checks of its own.
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' 開始Index以降のすべての項目をコピーします。
        ''' </summary>
        ''' <param name="sourceList">CAbbrCollectionオブジェクト</param>
        ''' <param name="destList">ConvertCollectionオブジェクト</param>
        ''' <param name="intStartIndex">開始Index</param>
        ''' <remarks>
        ''' destList の intStartIndex 以降のインデックスの項目（項目数はsourceListと同じ）に
        ''' sourceList のすべての項目の内容をコピーします
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As CAbbrCollection, ByRef destList As DataObjectV32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList and intStartIndex are passed on as given, and the returned count comes from
            ' the delegate.
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' Returns False for the FAX, SMB and FTP send modes reported by WhatIsMySendMode, and True
        ''' for every other mode.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV40.Device.Address.CAbbr) As Boolean
            '送信モード
            Select Case source.WhatIsMySendMode()
                Case CEnumDefine.SendModeType.FAX,
                    CEnumDefine.SendModeType.SMB,
                    CEnumDefine.SendModeType.FTP
                    Return False
                ' Case Else is empty, so any other mode falls through to the final True.
                Case Else
            End Select
            Return True
        End Function

        ''' <summary>
        ''' メンバー登録先リストの１項目をコピー（変換）します
        ''' </summary>
        ''' <param name="source">キーリストの１項目</param>
        ''' <param name="dest">新しくコピー（変換）されるキーリスト１項目</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.Address.CAbbr, ByRef dest As DataObjectV32.Device.Address.CAbbr) As DataObjectV32.Device.Address.CAbbr
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string gives False without reaching CBool. Nothing compares equal to "" in
            ' VB, so it also gives False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts text such as "True", "False" or numeric text, and throws
                ' InvalidCastException for text it cannot convert.
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' メンバー登録先リストのデータをコピー（変換）します
        ''' </summary>
        ''' <param name="sourceList">メンバー登録先リスト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As CAbbrCollection) As DataObjectV32.Device.Address.CAbbrCollection
            ' Both Convert overloads forward to the delegate's Convert. This one converts a whole
            ' list; the one below converts a single item.
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' メンバー登録先リストの１項目データをコピー（変換）します
        ''' </summary>
        ''' <param name="source">キーリスト１項目</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As DataObjectV40.Device.Address.CAbbr) As DataObjectV32.Device.Address.CAbbr
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(source)
        End Function
    End Class
End Namespace
