Option Explicit On
Option Strict On
Option Compare Binary

Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' TxMode
    ''' </summary>
    <XmlType(Namespace:="DataObjectV55.Device.Address.Parameter")> _
    Public Class CTxMode

#Region "フィールド"
        ''' <summary>
        ''' Both fields are compared as exact text. SetDefault and the constructor give the same
        ''' empty values.
        ''' </summary>
        Private myEnable As String
        Private myMode As String
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Mode
        ''' </summary>
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                myMode = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myMode = ""
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        Public Function Copy() As CTxMode
            Dim objCopy As New CTxMode

            With objCopy
                .Enable = Me.Enable
                .Mode = Me.Mode
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTxMode) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Mode.Equals(.Mode) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' 初期値を設定する
        ''' </summary>
        Public Sub SetDefault()
            myEnable = ""
            myMode = ""
        End Sub
#End Region

    End Class
End Namespace
