' Holds the client certificate on/off state as a single serialized string that starts empty.
' IsEnable, which the serializer skips, reads True only for the exact text "On" and writes "On" or
' "Off", so the empty default reads as off until a value is set. Copy and Equals cover that one
' string.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' クライアント証明書設定
    ''' </summary>
Public Class CClientCertificate

#Region " Enumerated and Const Values "
    ''' <summary>
    ''' IsEnable compares with String.Equals, so the match is case-sensitive and "on" reads as off.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"
#End Region

#Region " Property "
    ''' <summary>
    ''' This class carries no XmlType attribute, so the serializer's type name for it defaults to
    ''' the class name.
    ''' </summary>
    Private myEnable As String = ""
    Public Property [Enable]() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property
#End Region

#Region " Constructor "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        '何もしない

    End Sub
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' クラスのコピーを作成する
    ''' </summary>
    Public Function Copy() As CClientCertificate

        Dim cpy As New CClientCertificate

        With cpy
            .Enable = Enable
        End With

        Copy = cpy
    End Function
    ''' <summary>
    ''' 指定されたクラスの内容と等価であるかを返す
    ''' </summary>
    Public Function Equals(ByVal objInfo As CClientCertificate) As Boolean

        ' objInfo must not be Nothing, and if Enable on this instance was set to Nothing,
        ' Enable.Equals throws.
        With objInfo

            If Enable.Equals(.Enable) = False Then
                Return False
            End If
        End With

        Return True
    End Function
#End Region

#Region " Properties Using In Sharp "
    ''' <summary>
    ''' クライアント証明書設定(True:有効)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' An empty or Nothing Enable reads as off and is left as it is.
            If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                Return False
            End If

            If myEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            ' Writes only "On" or "Off", so after any assignment the empty default is gone.
            If value Then
                myEnable = COMMON_ON
            Else
                myEnable = COMMON_OFF
            End If
        End Set
    End Property
#End Region

End Class
End Namespace
