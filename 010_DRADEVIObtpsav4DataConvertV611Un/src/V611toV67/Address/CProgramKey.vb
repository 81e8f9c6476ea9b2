' Converts V6.11 program-button entries to V6.7, either singly or as a collection, using
' reflection rather than field-by-field copies. Each item is created, given defaults with
' SetDefault(True), filled from the source by CTransferByReflection.Transfer, and finally given an
' EditFlag mapped through GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common

Namespace V611toV67.Address


    ''' <summary>
    ''' [Unity] プログラムボタンのクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' [Unity] プログラムボタンのコレクションを受取り、[Unity]V6.7に変換したコレクションを返却する関数
        ''' </summary>
        ''' <param name="sourceList">[Unity] プログラムボタンのコレクション</param>
        ''' <returns>[Unity] プログラムボタンのクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV611.Device.Address.CProgramKeyCollection) As DataObjectV67.Device.Address.CProgramKeyCollection
            ' Every entry is converted with no filtering and the source order is kept; an empty
            ' source gives an empty collection.
            Dim objNewClass As New DataObjectV67.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV611.Device.Address.CProgramKey In sourceList
                objNewClass.Add(CProgramKey.Convert(source))
            Next
            Return objNewClass
        End Function

        ''' <summary>
        ''' [Unity] プログラムボタンのクラスを受取り、[Unity]V6.7に変換したクラスを返却する関数
        ''' </summary>
        ''' <param name="source">[Unity] プログラムボタンのクラス</param>
        ''' <returns>[Unity] プログラムボタンのクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV611.Device.Address.CProgramKey) As DataObjectV67.Device.Address.CProgramKey
            Dim objNewClass As New DataObjectV67.Device.Address.CProgramKey
            ' 初期値値をセット
            objNewClass.SetDefault(True)

            ' カスタムプロパティの値をコピー
            Dim dest As Object = CType(objNewClass, Object)
            ' Dest and objNewClass are one object, so Transfer fills the instance that is
            ' returned. A default set earlier stays wherever Transfer writes nothing, and EditFlag
            ' is replaced afterwards by the mapped value.
            CTransferByReflection.Transfer(source, dest)

            ' 設定FLAGをコピー
            objNewClass.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return objNewClass
        End Function


    End Class


End Namespace
