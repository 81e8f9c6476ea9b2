' Converts V55 user button entries to V50 ones, singly or as a collection: it sets V50 defaults,
' copies the data by reflection, and then maps the edit flag through GetEditFlag.
Namespace V55toV50.Address
Public Class CProgramKey
    ''' <summary>
    ''' ユーザーボタン単体変換処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV50.Device.Address.CProgramKeyCollection
        Dim destList As New DataObjectV50.Device.Address.CProgramKeyCollection
        For Each source As DataObjectV55.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' ユーザーボタン単体変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CProgramKey) As DataObjectV50.Device.Address.CProgramKey
        Dim objDest As Object
        Dim dest As New DataObjectV50.Device.Address.CProgramKey

        ' Defaults come first, so anything the reflection copy leaves unset keeps its V50 default.
        dest.SetDefault(True)

        'コピー
        objDest = dest
        CTransferByReflection.Transfer(source, objDest)

        ' Assigned after the copy, so the mapped flag replaces whatever the copy wrote.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
