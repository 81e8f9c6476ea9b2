' Holds Web service settings. The SSL switch is kept as the text that XML serialization writes,
' and IsEnableSsl, which is XmlIgnore, gives a Boolean view of it. Copy clones both strings, and
' Equals compares them as raw text.
Namespace AdminSetting.Network.Parameter

    ''' WebService
    ''' <summary>
    ''' Web Service 情報[DOM0001-App003/新規]
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="WebService")> _
    Public Class CWebService
        ''' <summary>
        ''' Starts as "Off", which IsEnableSsl reads as False.
        ''' </summary>
        Private myEnableSsl As String = FUNC_STATUS_OFF
        Private myFriendlyName As String = ""
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

        Public Property EnableSsl() As String
            Get
                Return Me.myEnableSsl
            End Get
            Set(ByVal value As String)
                Me.myEnableSsl = value
            End Set
        End Property

        Public Property FriendlyName() As String
            Get
                Return myFriendlyName
            End Get
            Set(ByVal Value As String)
                myFriendlyName = Value
            End Set
        End Property

        Public Sub New()
        End Sub
        Public Function Copy() As CWebService
            Dim webService As New CWebService
            With webService
                .EnableSsl = Me.EnableSsl
                .FriendlyName = Me.FriendlyName
            End With
            Return webService
        End Function
        ''' <summary>
        ''' Needs a non-null argument and non-null strings on this instance, because String.Equals
        ''' is called on them. The comparison is ordinal, so "On" and "on" differ even though
        ''' IsEnableSsl reads both as True.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebService) As Boolean
            With objInfo
                If Not Me.EnableSsl.Equals(.EnableSsl) Then
                    Return False
                End If
                If Not Me.FriendlyName.Equals(.FriendlyName) Then
                    Return False
                End If
            End With
            Return True
        End Function
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSsl() As Boolean
            Get
                ' Only the exact text "Off" reads as False. Any other value, including "", reads
                ' as enabled.
                If Me.myEnableSsl = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnableSsl = FUNC_STATUS_ON
                Else
                    myEnableSsl = FUNC_STATUS_OFF
                End If
            End Set
        End Property

   End Class
End Namespace
