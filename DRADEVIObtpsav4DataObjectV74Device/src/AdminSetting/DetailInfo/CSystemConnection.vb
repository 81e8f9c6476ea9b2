' Holds a device's system-connection admin settings: three On/Off switches stored as strings
' (PrefixSuffix, MobilePrint, ChangeUserDataPermission) plus a nested CConnectApplication. XML
' serialization reads and writes the string properties. The XmlIgnore Boolean properties translate
' to and from "On" and "Off" over the same fields, so the two views cannot drift apart. Copy
' builds an independent instance that includes a copy of the nested object. The typed Equals
' compares all four values in turn and stops at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
''' <summary>
''' SystemConnection
''' </summary>
''' <remarks></remarks>
Public Class CSystemConnection


#Region "変数宣言"

    ''' <summary>
    ''' 仮想ID
    ''' </summary>
    ''' <remarks></remarks>
    Private myPrefixSuffix As String

    ''' <summary>
    ''' モバイルプリント
    ''' </summary>
    ''' <remarks></remarks>
    Private myMobilePrint As String

    ''' <summary>
    ''' アプリケーション接続
    ''' </summary>
    ''' <remarks></remarks>
    Private myConnectApplication As CConnectApplication

    ''' <summary>
    ''' ユーザーデータ変更権限
    ''' </summary>
    ''' <remarks></remarks>
    Private myChangeUserDataPermission As String

    ''' <summary>
    ''' Function status On
    ''' </summary>
    ''' <remarks></remarks>
    Private Const COMMON_ON As String = "On"

    ''' <summary>
    ''' Function status Off
    ''' </summary>
    ''' <remarks></remarks>
    Private Const COMMON_OFF As String = "Off"

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 仮想ID
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PrefixSuffix() As String
        Get
            ' Raw string as serialized; any text is accepted here, and only IsPrefixSuffix
            ' interprets it.
            Return myPrefixSuffix
        End Get
        Set(ByVal value As String)
            myPrefixSuffix = value
        End Set
    End Property

    ''' <summary>
    ''' モバイルプリント
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MobilePrint() As String
        Get
            Return myMobilePrint
        End Get
        Set(ByVal value As String)
            myMobilePrint = value
        End Set
    End Property

    ''' <summary>
    ''' アプリケーション接続
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConnectApplication() As CConnectApplication
        Get
            ' Can be replaced wholesale; Copy and Equals both call into whatever object is held
            ' here.
            Return myConnectApplication
        End Get
        Set(ByVal value As CConnectApplication)
            myConnectApplication = value
        End Set
    End Property

    ''' <summary>
    ''' ユーザーデータ変更権限
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ChangeUserDataPermission() As String
        Get
            Return myChangeUserDataPermission
        End Get
        Set(ByVal value As String)
            myChangeUserDataPermission = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' 初期値を設定
        myPrefixSuffix = ""
        ' PrefixSuffix and MobilePrint start empty, while ChangeUserDataPermission starts as
        ' "Off"; all three read as False through the Boolean properties but serialize differently.
        myMobilePrint = ""
        ' A default instance always holds a nested object, so Copy and Equals can call into it
        ' without a check.
        myConnectApplication = New CConnectApplication
        myChangeUserDataPermission = COMMON_OFF
    End Sub

    ''' <summary>
    ''' 引数で渡されたオブジェクトの値で、プロパティの値を上書きする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSystemConnection

        ' Every field of this default instance is overwritten below, so none of the constructor's
        ' defaults reach the result.
        Dim returnValue As New CSystemConnection()

        With returnValue

            'コピー先にの値をコピー
            .PrefixSuffix = Me.PrefixSuffix
            .MobilePrint = Me.MobilePrint
            ' Copied through CConnectApplication.Copy rather than assigned, so editing the copy's
            ' connection settings leaves this instance unchanged; the strings can be assigned
            ' directly because .NET strings are immutable. ConnectApplication must not be Nothing
            ' here.
            .ConnectApplication = Me.ConnectApplication.Copy()
            .ChangeUserDataPermission = Me.ChangeUserDataPermission

        End With

        ' コピー先のオブジェクトを戻り値に設定
        Return returnValue

    End Function

    ''' <summary>
    ''' 引数で渡された値がインスタンスと等しいか
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト</param>
    ''' <returns>
    ''' True : 等しい
    ''' False : 等しくない
    ''' </returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CSystemConnection) As Boolean

        ' This overload is picked only when the argument is typed as CSystemConnection; objInfo
        ' and this instance's strings and nested object must be non-Nothing, since Equals is
        ' called on each of them.
        With objInfo

            'すべてのプロパティを比較
            If Not Me.PrefixSuffix.Equals(.PrefixSuffix) Then
                Return False
            End If

            ' String.Equals is ordinal and case-sensitive: "On" and "on" differ, and "" differs
            ' from "Off" although both read as False.
            If Not Me.MobilePrint.Equals(.MobilePrint) Then
                Return False
            End If

            ' Delegates to CConnectApplication.Equals, which compares its two strings the same
            ' way.
            If Not Me.ConnectApplication.Equals(.ConnectApplication) Then
                Return False
            End If

            If Not Me.ChangeUserDataPermission.Equals(.ChangeUserDataPermission) Then
                Return False
            End If

        End With

        Return True

    End Function

    ''' <summary>
    ''' 仮想ID設定可否
    ''' </summary>
    ''' <value>
    ''' True : 設定可
    ''' False : 設定不可
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()>
    Public Property IsPrefixSuffix() As Boolean
        Get

            ' ない場合(古いバージョン)は不可にする
            If myPrefixSuffix Is Nothing OrElse myPrefixSuffix.Length = 0 Then
                ' Nothing and the constructor's empty value both read as False.
                Return False
            End If

            ' Case-sensitive: exactly "On" gives True; "Off", "ON" or any other text gives False.
            If myPrefixSuffix.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            ' The setter writes "On" or "Off", never empty, so a field set this way always appears
            ' with an explicit value when serialized.
            If value Then
                myPrefixSuffix = COMMON_ON
            Else
                myPrefixSuffix = COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' モバイルプリント設定可否
    ''' </summary>
    ''' <value>
    ''' True : 設定可
    ''' False : 設定不可
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()>
    Public Property IsMobilePrint() As Boolean
        Get

            ' ない場合(古いバージョン)は不可にする
            If myMobilePrint Is Nothing OrElse myMobilePrint.Length = 0 Then
                Return False
            End If

            ' Same reading as IsPrefixSuffix; a MobilePrint of "on" gives False.
            If myMobilePrint.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            If value Then
                myMobilePrint = COMMON_ON
            Else
                myMobilePrint = COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' ユーザーデータ変更権限可否
    ''' </summary>
    ''' <value>
    ''' True : 変更可
    ''' False : 変更不可
    ''' </value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()>
    Public Property CanChangeUserDataPermission() As Boolean
        Get
            ' ない場合(古いバージョン)は不可にする
            If myChangeUserDataPermission Is Nothing OrElse myChangeUserDataPermission.Length = 0 Then
                Return False
            End If

            ' Although this field starts as "Off" rather than empty, a new instance still reads
            ' False, as with the other two switches.
            If myChangeUserDataPermission.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            If value Then
                myChangeUserDataPermission = COMMON_ON
            Else
                myChangeUserDataPermission = COMMON_OFF
            End If
        End Set
    End Property

End Class
End Namespace
