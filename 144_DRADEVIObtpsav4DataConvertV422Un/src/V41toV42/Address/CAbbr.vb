' Exposes V41-to-V42 conversion entry points for three kinds of address book data:
' abbreviated-number entries, group abbreviated entries and program keys. Each public method
' passes its arguments unchanged to the method of the same name in
' DataConvertV42.UnityToUnity.V41toV42.Address and returns that result, so all conversion work
' happens there. CAbbr has two private helpers: one classifies a source entry's send mode, and one
' turns a string into a Boolean.
Namespace V41toV42.Address

    ''' <summary>
    ''' アドレス帳短縮データをコピーするクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr


#Region "Methods"

        ''' <summary>
        ''' DataObjectからデータオブジェクトを作成します。
        ''' </summary>
        ''' <param name="sourceList">DataObjectV41</param>
        ''' <returns>DataObjectV42</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV42.Device.Address.CAbbrCollection

            ' The new V42 collection comes entirely from the delegated call, so its empty-input
            ' and null-input behaviour is the behaviour of that method.
            Return DataConvertV42.UnityToUnity.V41toV42.Address.CAbbr.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' コレクションの値を移し変えます。
        ''' </summary>
        ''' <param name="sourceList">DataObjectV41</param>
        ''' <param name="destList">DataObjectV42</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>反映されたデータ数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(sourceList As DataObjectV41.Device.Address.CAbbrCollection, ByRef destList As DataObjectV42.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer

            ' destList is ByRef both here and in the delegated call, so if the callee replaces the
            ' collection object, the caller sees the replacement. The returned count comes
            ' straight from the callee.
            Return DataConvertV42.UnityToUnity.V41toV42.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 使用可能な宛先形式を返します。
        ''' </summary>
        ''' <param name="source">DataObjectV41</param>
        Private Shared Function IsEnableSendMode(source As DataObjectV41.Device.Address.CAbbr) As Boolean

            ' The send mode is read once through WhatIsMySendMode. Group abbreviated and
            ' not-registered entries give False, and every other mode gives True.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV41.Device.Common.CEnumDefine.SendModeType.GroupAbbr, DataObjectV41.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV41.Device.Common.CEnumDefine.SendModeType.GroupAbbr
                    Return False

                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' 更新後データに値をコピーする
        ''' </summary>
        ''' <param name="source">更新前データオブジェクト</param>
        ''' <param name="dest">更新後データオブジェクト</param>
        ''' <returns>更新後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As DataObjectV41.Device.Address.CAbbr, ByRef dest As DataObjectV42.Device.Address.CAbbr) As DataObjectV42.Device.Address.CAbbr

            ' dest stays ByRef through the delegation, so a destination object created or swapped
            ' by the callee reaches this method's caller too.
            Return DataConvertV42.UnityToUnity.V41toV42.Address.CAbbr.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 型変換を行います。
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(strParam As String) As Boolean

            ' In Visual Basic, comparing Nothing with "" gives True, so both a null and an empty
            ' string return False instead of reaching CBool.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any letter case, and numeric text where zero
            ' gives False and anything else gives True, so "1" gives True and "0" gives False. Any
            ' other text, such as "yes", throws InvalidCastException.
            Return CBool(strParam)

        End Function

        ''' <summary>
        ''' アドレス帳短縮データをコピーする
        ''' </summary>
        ''' <param name="sourceList">転送前データオブジェクト</param>
        ''' <returns>転送後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV42.Device.Address.CAbbrCollection

            ' The collection overload. The callee decides how each element is converted and
            ' whether null or empty input is allowed.
            Return DataConvertV42.UnityToUnity.V41toV42.Address.CAbbr.Convert(sourceList)

        End Function

        ''' <summary>
        ''' アドレス帳短縮データをコピーする
        ''' </summary>
        ''' <param name="source">転送前データオブジェクト</param>
        ''' <returns>転送後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As DataObjectV41.Device.Address.CAbbr) As DataObjectV42.Device.Address.CAbbr

            ' The single-item overload; it returns whatever object the delegated Convert builds
            ' for this entry.
            Return DataConvertV42.UnityToUnity.V41toV42.Address.CAbbr.Convert(source)

        End Function

#End Region


    End Class

    ''' <summary>
    ''' アドレス帳グループ短縮データをコピーするクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

#Region "Methods"

        ''' <summary>
        ''' アドレス帳グループ短縮データをコピーする
        ''' </summary>
        ''' <param name="sourceList">転送前データオブジェクト</param>
        ''' <returns>転送後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As DataObjectV41.Device.Address.CGroupAbbrCollection) As DataObjectV42.Device.Address.CGroupAbbrCollection

            ' Converts a whole group-abbreviated collection by forwarding it unchanged.
            Return DataConvertV42.UnityToUnity.V41toV42.Address.CGroupAbbr.Convert(sourceList)

        End Function

        ''' <summary>
        ''' アドレス帳グループ短縮データをコピーする
        ''' </summary>
        ''' <param name="source">転送前データオブジェクト</param>
        ''' <returns>転送後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As DataObjectV41.Device.Address.CGroupAbbr) As DataObjectV42.Device.Address.CGroupAbbr

            ' Converts one group-abbreviated entry by forwarding it unchanged.
            Return DataConvertV42.UnityToUnity.V41toV42.Address.CGroupAbbr.Convert(source)

        End Function

#End Region

    End Class


    ''' <summary>
    ''' アドレス帳プログラムキーデータをコピーするクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

#Region "Methods"

        ''' <summary>
        ''' アドレス帳プログラムキーデータをコピーする
        ''' </summary>
        ''' <param name="sourceList">転送前データオブジェクト</param>
        ''' <returns>転送後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As DataObjectV41.Device.Address.CProgramKeyCollection) As DataObjectV42.Device.Address.CProgramKeyCollection

            ' Converts a whole program key collection by forwarding it unchanged.
            Return DataConvertV42.UnityToUnity.V41toV42.Address.CProgramKey.Convert(sourceList)

        End Function

        ''' <summary>
        ''' アドレス帳プログラムキーデータをコピーする
        ''' </summary>
        ''' <param name="source">転送前データオブジェクト</param>
        ''' <returns>転送後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As DataObjectV41.Device.Address.CProgramKey) As DataObjectV42.Device.Address.CProgramKey

            ' Converts one program key entry by forwarding it unchanged.
            Return DataConvertV42.UnityToUnity.V41toV42.Address.CProgramKey.Convert(source)

        End Function

#End Region

    End Class

End Namespace
