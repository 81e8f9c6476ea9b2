Namespace V401toV41.Address
''' <summary>
''' Class Name : CProgramKey
''' Class Outline : CProgramKey情報変換クラス
''' Create Date : 20100518
''' Update Date :
''' </summary>
Public Class CProgramKey

#Region "CProgramKey Convert Method"
    ''' <summary>
    ''' ProgramKeyCollectionを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換されたProgramKeyCollection</returns>
    Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CProgramKeyCollection) _
                                                    As DataObjectV41.Device.Address.CProgramKeyCollection

        ' This converts the whole list. Passing a single CProgramKey selects the overload below
        ' instead.
        Convert = DataConvertV41.UnityToUnity.V401toV41.Address.CProgramKey.Convert(sourceList)

    End Function

    ''' <summary>
    '''　ProgramKeyデータを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換後のProgramKeyデータ</returns>
    Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CProgramKey) _
                                                    As DataObjectV41.Device.Address.CProgramKey

        ' Using Return here has the same effect as assigning to the function name. Both overloads
        ' hand the converter's result straight back.
        Return DataConvertV41.UnityToUnity.V401toV41.Address.CProgramKey.Convert(source)

    End Function
#End Region
End Class
End Namespace
