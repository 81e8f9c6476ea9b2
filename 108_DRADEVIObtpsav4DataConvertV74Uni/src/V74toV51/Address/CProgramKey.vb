Namespace V74toV51.Address
    ''' <summary>
    ''' Converts V74 program keys to V51 with the same steps as address entries: V51 defaults, then
    ''' the reflection copy, then the mapped edit flag.
    ''' </summary>
    Public Class CProgramKey

        '----------------------------------------------------------------------------------------------
        '　機能：プログラムキー項目を全件変換する
        ' 引数：V74 UnityObject
        ' 戻値：V51 UnityObject
        ' 特記：変換したいV74アドレス帳の属性はV51では許容されないため、V51デフォルト値を設定する
        '----------------------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) As DataObjectV51.Device.Address.CProgramKeyCollection

            Dim destList As New DataObjectV51.Device.Address.CProgramKeyCollection

            'For each all items, convert to V51 item
            For Each sourceItem As DataObjectV74.Device.Address.CProgramKey In sourceList
                ' Every key is converted in source order, and none is filtered by send mode.
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        '----------------------------------------------------------------------------------------------
        '　機能：プログラムキー項目を個別変換する
        ' 引数：V74 UnityObject
        ' 戻値：V51 UnityObject
        ' 特記：変換したいV74アドレス帳の属性はV51では許容されないため、V51デフォルト値を設定する
        '----------------------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV51.Device.Address.CProgramKey
            Dim destObject As Object
            ' SetDefault must run before the copy, or it would overwrite the copied values.
            ' Properties the copy leaves alone keep their V51 defaults.
            Dim dest As New DataObjectV51.Device.Address.CProgramKey

            'V51 Default Values
            dest.SetDefault(True)

            '----------------------------
            'V74 Object -> V51 Object Copy same values.
            '----------------------------
            destObject = dest
            ' EditFlag is set after this copy, so the mapped flag wins over any value the copy
            ' wrote.
            CTransferByReflection.Transfer(source, destObject)

            '----------------------------
            ' Set V51 only properties
            '----------------------------
            '(No Copy Properties)

            '----------------------------
            ' Edit Flag
            '----------------------------
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
