' Holds two Rds status strings, the modem state and the controller state, for XML serialization
' under the PartStatus namespace. Both start as empty text, which is not one of the listed values.
' Copy duplicates both strings, and Equals compares them in order.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV322.Device.AdminInfo.PartStatus")> _
    Public Class CRds
#Region "Constructor"
        ''' <summary>プロパティ値の初期化を行う</summary>
        ''' <remarks>
        ''' Modem,Controllerを初期化する
        ''' </remarks>
        Public Sub New()
            Me.myModem = ""
            Me.myController = ""
        End Sub
#End Region

#Region "Property"
        ''' <summary>モデム状態</summary>
        Private myModem As String = ""
        ''' <summary>モデム状態</summary>
        ''' <remarks>
        ''' 定義されている値は以下
        ''' NoService - 使用していない
        ''' ReadyToConnect - 接続可能
        ''' ProcessingConnection - 接続手順実行中
        ''' NoConnected - 接続失敗
        ''' Connected - 接続成功
        ''' </remarks>
        Public Property Modem() As String
            Get
                Return (Me.myModem)
            End Get
            Set(ByVal value As String)
                ' Any text is accepted; the listed values are not enforced.
                Me.myModem = value
            End Set
        End Property

        ''' <summary>コントローラー状態</summary>
        Private myController As String = ""
        ''' <summary>コントローラー状態</summary>
        ''' <remarks>
        ''' 定義されている値は以下
        ''' Active - 使用可能
        ''' NotActive - 使用不能
        ''' </remarks>
        Public Property Controller() As String
            Get
                Return (Me.myController)
            End Get
            Set(ByVal value As String)
                Me.myController = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCRdsオブジェクト</returns>
        Public Function Copy() As CRds
            Dim obj As CRds
            Dim temp As New CRds

            With temp
                .Modem = Me.Modem
                .Controller = Me.Controller
            End With

            obj = temp
            temp = Nothing

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCRdsオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CRds) As Boolean
            ' objInfo must not be Nothing; Modem is compared before Controller and the first
            ' difference returns False.
            With objInfo
                If Me.Modem.Equals(.Modem) = False Then
                    Return (False)
                End If
                If Me.Controller.Equals(.Controller) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region
    End Class

End Namespace
