' Groups a language string, a list of middle-server controls and a screen description into one
' XML-serializable object. Copy clones the list and the screen through their own Copy methods.
' Equals compares the three members in order with ordinal, case-sensitive string matching for
' Language.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Namespace UserAuth
    <XmlType(Namespace:="DataObjectV32.Device.UserAuth")> _
    Public Class CMiddleServerInf

#Region "<< 変数 >>"
        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so Equals can call Language.Equals on a
        ''' fresh object.
        ''' </summary>
        Private myLanguage As String = ""
        Private myMiddleServerList As New CMiddleServerList
        Private myScreenInf As New CScreenInf
#End Region

#Region "<< プロパティ >>"
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        Public Property MiddleServerList() As CMiddleServerList
            Get
                Return myMiddleServerList
            End Get
            Set(ByVal Value As CMiddleServerList)
                myMiddleServerList = Value
            End Set
        End Property

        Public Property ScreenInf() As CScreenInf
            Get
                Return myScreenInf
            End Get
            Set(ByVal Value As CScreenInf)
                myScreenInf = Value
            End Set
        End Property

#End Region

#Region "<< コンストラクタ >>"
        ''' <summary>
        ''' Needed by XmlSerializer, which builds the object empty and then sets its public
        ''' properties.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "<< Copy >>"
        Public Function Copy() As CMiddleServerInf
            Dim objNew As New CMiddleServerInf
            With objNew
                .Language = Me.Language
                .MiddleServerList = Me.MiddleServerList.Copy
                .ScreenInf = Me.ScreenInf.Copy
            End With
            Return objNew
        End Function
#End Region

#Region "<< 比較 >>"
        ''' <summary>
        ''' Stops at the first member that differs; objInfo must not be Nothing, because its
        ''' Language is read directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            With objInfo
                If Not Me.Language.Equals(.Language) Then Return False
                If Not Me.MiddleServerList.Equals(.MiddleServerList) Then Return False
                If Not Me.ScreenInf.Equals(.ScreenInf) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
