' Pairs a title string with a CExtensionSetting object that the field initializer creates, so a
' new instance never holds Nothing there. Copy duplicates the title and asks the extension setting
' for its own copy. Equals checks the title first and then delegates to the extension setting's
' Equals.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 中間サーバー認証設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.UserAuth.Parameter")> _
    Public Class CMiddleServerAuthentication

        ''' <summary>
        ''' 製品名
        ''' </summary>
        Private myTitle As String = ""
        ''' <summary>
        ''' 製品名
        ''' </summary>
        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal Value As String)
                myTitle = Value
            End Set
        End Property

        ''' <summary>
        ''' エクステンション設定
        ''' </summary>
        Private myExtensionSetting As New CExtensionSetting
        ''' <summary>
        ''' エクステンション設定
        ''' </summary>
        Public Property ExtensionSetting() As CExtensionSetting
            Get
                Return myExtensionSetting
            End Get
            Set(ByVal Value As CExtensionSetting)
                myExtensionSetting = Value
            End Set
        End Property
        Public Function Copy() As CMiddleServerAuthentication
            Dim wObj As New CMiddleServerAuthentication
            With wObj
                .Title = Me.Title
                ' Copying through CExtensionSetting.Copy keeps the clone from sharing the nested
                ' object; if ExtensionSetting has been set to Nothing, this call throws.
                .ExtensionSetting = Me.ExtensionSetting.Copy
            End With
            Return wObj
        End Function
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerAuthentication) As Boolean
            With objInfo
                ' The argument must not be Nothing; a different title returns False before the
                ' nested comparison runs.
                If Not Me.Title.Equals(.Title) Then
                    Return False
                End If
                If Not Me.ExtensionSetting.Equals(.ExtensionSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
