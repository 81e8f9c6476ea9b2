' Holds two On/Off connection switches as strings under the XML type name ConnectApplication, with
' XmlIgnore'd Boolean views over them. The Boolean getters ignore case, but Equals compares the
' raw strings ordinally, so "on" and "On" read the same yet make Equals return False. Copy
' duplicates both strings into a fresh instance.
#Region " Option & Import "

Option Strict On
Option Explicit On

#End Region
Namespace AdminSetting.DetailInfo.Parameter
<Xml.Serialization.XmlType(TypeName:="ConnectApplication")> _
Public Class CConnectApplication

#Region " Field "

    ''' <summary>
    ''' Each string backs one string property and one Boolean property, and both forms write the
    ''' same field.
    ''' </summary>
    Private myMyPanelConnect As String
    Private myMySpoolConnect As String

    Private Const COMMON_ON As String = "On"
    Private Const COMMON_OFF As String = "Off"

#End Region

#Region " 公開プロパティ定義 "

    Public Property MyPanelConnect() As String
        Get
            Return myMyPanelConnect
        End Get
        Set(ByVal value As String)
            myMyPanelConnect = value
        End Set
    End Property

    Public Property MySpoolConnect() As String
        Get
            Return myMySpoolConnect
        End Get
        Set(ByVal value As String)
            myMySpoolConnect = value
        End Set
    End Property

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' Empty defaults read False through the Boolean views and keep Equals from meeting Nothing.
    ''' </summary>
    Public Sub New()
        myMyPanelConnect = ""
        myMySpoolConnect = ""
    End Sub

#End Region

#Region " Public Method "

    Public Function Copy() As CConnectApplication
        Dim _copy As New CConnectApplication
        With _copy
            .MyPanelConnect = MyPanelConnect
            .MySpoolConnect = MySpoolConnect
        End With
        Return _copy
    End Function

    ''' <summary>
    ''' Compares MyPanelConnect, then MySpoolConnect, and stops at the first difference; the
    ''' argument must be non-Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CConnectApplication) As Boolean
        Dim _info As CConnectApplication = objInfo
        If Not MyPanelConnect.Equals(_info.MyPanelConnect) Then
            Return False
        End If

        If Not MySpoolConnect.Equals(_info.MySpoolConnect) Then
            Return False
        End If

        _info = Nothing
        Return True

    End Function

#End Region

#Region " Public Property "

    <Xml.Serialization.XmlIgnore()> _
   Public Property IsMyPanelConnect() As Boolean
        Get
            ' Nothing or empty text returns False before ToUpper is called. Otherwise "on", "ON"
            ' and "On" all return True, and anything else, such as "Off", returns False. The
            ' setter writes only "On" or "Off".
            If myMyPanelConnect Is Nothing OrElse myMyPanelConnect.Length = 0 Then
                Return False
            Else
                If myMyPanelConnect.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myMyPanelConnect = COMMON_ON
            Else
                myMyPanelConnect = COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same case-insensitive rule as IsMyPanelConnect.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsMySpoolConnect() As Boolean
        Get
            If myMySpoolConnect Is Nothing OrElse myMySpoolConnect.Length = 0 Then
                Return False
            Else
                If myMySpoolConnect.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myMySpoolConnect = COMMON_ON
            Else
                myMySpoolConnect = COMMON_OFF
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
