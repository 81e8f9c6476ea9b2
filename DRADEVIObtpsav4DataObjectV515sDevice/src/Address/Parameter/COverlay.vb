
' Overlay parameter type that carries no settings. Copy returns a new empty instance, and Equals
' has nothing to compare, so it follows the same Copy and Equals pattern as the other parameter
' classes.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine

Namespace Address.Parameter

    ''' <summary>
    ''' Font操作 Overlayの物件
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class COverlay
        ''' <summary>
        ''' Overlayのデフォルト値とインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As COverlay
            Dim Info As New COverlay
            ' The With block sets nothing, because the class has no fields to copy.
            With Info
            End With
            Return Info
        End Function

        ''' <summary>
        ''' 現在のインスタンスと等しいかを判断する
        ''' </summary>
        ''' <param name="objInfo">判断元となるオブジェクト</param>
        ''' <returns>判断結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COverlay) As Boolean
            With objInfo
            End With
            ' With no state to compare, every call ends here and returns True.
            Return True
        End Function

    End Class

End Namespace
