Option Strict On
Option Explicit On

Namespace Address.Parameter

    ''' <summary>
    ''' N-up
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.Address.Parameter")> _
    Public Class CNup

        ''' <summary>機能モード</summary>
        Private myMode As String = ""

        ''' <summary>N-up方向モード</summary>
        Private myNupModeOrder As String = ""

        ''' <summary>機能モード</summary>
        Public Property Mode() As String
            Get
                ' Unlike the neighbouring classes, the XmlType on this class sets only a
                ' namespace, so the serialized type name is the class name CNup.
                Return myMode
            End Get
            Set(ByVal strValue As String)
                myMode = strValue
            End Set
        End Property

        ''' <summary>N-up方向モード</summary>
        Public Property NupModeOrder() As String
            Get
                Return myNupModeOrder
            End Get
            Set(ByVal strValue As String)
                myNupModeOrder = strValue
            End Set
        End Property
        ''' <summary>
        ''' クラスの初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 自クラスの内容をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNup
            ' Both members are immutable strings, so the copy shares nothing mutable. There is no
            ' SetDefault; a new instance is the reset state.
            Dim nup As New CNup()
            With nup
                .Mode = Me.Mode
                .NupModeOrder = Me.NupModeOrder
            End With
            Return nup
        End Function

        ''' <summary>
        ''' 自クラスの内容を比較
        ''' </summary>
        ''' <param name="objInfo">[IN]比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:等しい、False:等しくない)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CNup) As Boolean
            ' Ordinal, case-sensitive comparison. A null objInfo throws NullReferenceException.
            With objInfo
                If Not Me.Mode.Equals(.Mode) Then Return False
                If Not Me.NupModeOrder.Equals(.NupModeOrder) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
