' Converts V64 program-key definitions into V66 ones. Each new entry starts from SetDefault(True),
' is filled by CTransferByReflection.Transfer, and then has its edit flag mapped through
' GetEditFlag. The collection overload converts every item in order.
Namespace V64toV66.Address
    ''' <summary>
    ''' プログラムキー定義データと元プログラムキー定義データの相互変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey
        ''' <summary>
        ''' 目的プログラムキー定義データと元プログラムキー定義データの相互変換
        ''' </summary>
        ''' <param name="source">元プログラムキー定義データ</param>
        ''' <returns>目的プログラムキー定義データ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV64.Device.Address.CProgramKey) As DataObjectV66.Device.Address.CProgramKey
            Dim dest As New DataObjectV66.Device.Address.CProgramKey()
            dest.SetDefault(True)

            '基本部転送クラスの呼び出し
            Dim CTbase As Object = dest
            ' dest is passed through an Object variable that points to the same instance, and dest
            ' is returned afterwards.
            CTransferByReflection.Transfer(source, CTbase)

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

        Public Shared Function Convert(ByVal sourceList As DataObjectV64.Device.Address.CProgramKeyCollection) As DataObjectV66.Device.Address.CProgramKeyCollection
            Dim dest As New DataObjectV66.Device.Address.CProgramKeyCollection()

            For Each item As DataObjectV64.Device.Address.CProgramKey In sourceList
                dest.Add(Convert(item))
            Next
            Return dest
        End Function
    End Class
End Namespace
