' Holds a device's authentication capability values as XML-serializable strings: an entry count,
' authentication data, a default authentication type and an "On"/"Off" middle-server flag. Copy
' clones AuthData through its own Copy and shares the immutable strings. Equals compares all four
' values, while CompareWithout_MaxEntry compares every value except the entry count.
' IsMiddleServerUse is a Boolean view over the MiddleServerUse string that the XML serializer
' skips, so only the string reaches the XML.
Option Strict On
Namespace UserAuth
    '-------------------------------------------------------------------------------
    ' 認証設定項目の機能情報をもつためのクラス
    '-------------------------------------------------------------------------------
    <Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.UserAuth")> _
    Public Class CAuthCapability
#Region "定数"
        '-----------------------------------------------------------------
        '  認証設定画面での許可、不許可項目
        '-----------------------------------------------------------------
        Public Const Const_ON As String = "On"
        Public Const Const_OFF As String = "Off"

        '-----------------------------------------------------------------
        '  認証デフォルト機能
        '-----------------------------------------------------------------
        Public Const DefaultAuthType_Device As String = "Device"
        Public Const DefaultAuthType_Server As String = "Server"
#End Region

#Region "コンストラクタ"
        '-----------------------------------------------------------------------------
        ' デフォルトコンストラクタ
        '-----------------------------------------------------------------------------
        Public Sub New()
            ' Defaults are MaxEntry set to the text "0" (a string, not a number), the middle
            ' server off and Device as the default authentication type. XmlSerializer keeps these
            ' defaults for any element absent from the XML it reads.
            MyBase.New()
            myMaxEntry = "0"
            myAuthData = New Parameter.CAuthData
            myMiddleServerUse = Const_OFF
            myDefaultAuthType = DefaultAuthType_Device
        End Sub
#End Region
#Region "メソッド"

        '-----------------------------------------------------------------------------
        ' コピーの生成
        '-----------------------------------------------------------------------------
        Public Function Copy() As CAuthCapability
            Dim objInfo As New CAuthCapability
            objInfo.MaxEntry = Me.MaxEntry
            ' AuthData goes through its own Copy so the two objects do not share it, while the
            ' strings can be shared because they are immutable.
            objInfo.AuthData = Me.AuthData.Copy()
            objInfo.DefaultAuthType = Me.DefaultAuthType
            objInfo.MiddleServerUse = Me.MiddleServerUse

            Return objInfo
        End Function

        '-----------------------------------------------------------------------------
        ' 等値比較
        '-----------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean
            ' String.Equals is ordinal and case-sensitive, so "On" and "on", or "Device" and
            ' "device", count as different.
            If Not Me.MaxEntry.Equals(objInfo.MaxEntry) Then Return False
            If Not Me.AuthData.Equals(objInfo.AuthData) Then Return False
            If Not Me.DefaultAuthType.Equals(objInfo.DefaultAuthType) Then Return False
            If Not Me.MiddleServerUse.Equals(objInfo.MiddleServerUse) Then Return False

            Return True
        End Function

#End Region

#Region "プロパティ"
#Region "認証データ"
        '-----------------------------------------------------------------------------
        ' 認証データを設定 / 取得する
        '-----------------------------------------------------------------------------
        Public Property AuthData() As Parameter.CAuthData
            Get
                Return myAuthData
            End Get
            Set(ByVal value As Parameter.CAuthData)
                myAuthData = value
            End Set
        End Property
        Private myAuthData As Parameter.CAuthData

#End Region


#Region "ミドルサーバー利用"
        '-----------------------------------------------------------------------------
        ' ミドルサーバー利用を設定/取得する
        '-----------------------------------------------------------------------------
        Public Property MiddleServerUse() As String
            Get
                Return myMiddleServerUse
            End Get
            Set(ByVal value As String)
                myMiddleServerUse = value
            End Set
        End Property
        Private myMiddleServerUse As String

        '-----------------------------------------------------------------------------
        ' ミドルサーバー利用を設定/取得する
        '-----------------------------------------------------------------------------
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsMiddleServerUse() As Boolean
            Get
                ' Reading also rewrites a Nothing or empty field to "Off". After this,
                ' MiddleServerUse returns "Off" instead of the empty value.
                If (String.IsNullOrEmpty(myMiddleServerUse)) Then myMiddleServerUse = Const_OFF
                ' Only the exact string "On" gives True; any other text, such as "on" or "Yes",
                ' gives False.
                If myMiddleServerUse.Equals(Const_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores only the two constants, so values written through this
                ' property always round-trip as "On" or "Off".
                If (value) Then
                    myMiddleServerUse = Const_ON
                Else
                    myMiddleServerUse = Const_OFF
                End If
            End Set
        End Property

#End Region

#Region "認証デフォルト機能"
        '-----------------------------------------------------------------------------
        ' 認証デフォルト機能を設定/取得する
        '-----------------------------------------------------------------------------
        Public Property DefaultAuthType() As String
            Get
                Return myDefaultAuthType
            End Get
            Set(ByVal value As String)
                myDefaultAuthType = value
            End Set
        End Property
        Private myDefaultAuthType As String

#End Region
#End Region
#Region "認証数を設定 / 取得する"
        '-----------------------------------------------------------------------------
        ' 認証数を設定 / 取得する
        '-----------------------------------------------------------------------------
        Public Property MaxEntry() As String
            Get
                Return myMaxEntry
            End Get
            Set(ByVal value As String)
                myMaxEntry = value
            End Set
        End Property
        Private myMaxEntry As String
#End Region

        ''' <summary>
        ''' Runs the same checks as Equals except MaxEntry. Two capabilities with MaxEntry "5" and
        ''' "10" but matching other values give True here and False from Equals.
        ''' </summary>
        Public Function CompareWithout_MaxEntry(ByVal objInfo As CAuthCapability) As Boolean

            If Not Me.AuthData.Equals(objInfo.AuthData) Then Return False
            If Not Me.DefaultAuthType.Equals(objInfo.DefaultAuthType) Then Return False
            If Not Me.MiddleServerUse.Equals(objInfo.MiddleServerUse) Then Return False

            Return True

        End Function

    End Class
End Namespace
