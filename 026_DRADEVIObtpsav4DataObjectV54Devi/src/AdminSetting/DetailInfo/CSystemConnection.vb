' Holds system-connection settings as strings that are written to XML, with Boolean views over
' three of them that map to the text "On" or "Off". The string properties are the stored state,
' and the XmlIgnore Boolean properties read and write the same backing fields, so setting
' IsMobilePrint also changes MobilePrint. Copy and Equals walk the same four fields and pass the
' nested ConnectApplication to its own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
Public Class CSystemConnection

#Region "Constants"
    ''' <summary>
    ''' Only this exact, case-sensitive text reads as True in the Boolean views, so "on" or "ON"
    ''' read as False.
    ''' </summary>
    Private Const COMMON_ON As String = "On"
    Private Const COMMON_OFF As String = "Off"
#End Region

#Region "Properties"
    ''' <summary>
    ''' Starts empty rather than "Off", so a fresh instance reads False here; after IsPrefixSuffix =
    ''' False it holds "Off" and no longer Equals an untouched instance.
    ''' </summary>
    Private myPrefixSuffix As String = ""
    Public Property PrefixSuffix() As String
        Get
            Return myPrefixSuffix
        End Get
        Set(ByVal Value As String)
            myPrefixSuffix = Value
        End Set
    End Property

    Private myMobilePrint As String = ""
    Public Property MobilePrint() As String
        Get
            Return myMobilePrint
        End Get
        Set(ByVal Value As String)
            myMobilePrint = Value
        End Set
    End Property

    Private myConnectApplication As New CConnectApplication
    Public Property ConnectApplication() As CConnectApplication
        Get
            Return myConnectApplication
        End Get
        Set(ByVal Value As CConnectApplication)
            myConnectApplication = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other two flags, this defaults to "Off", so an untouched instance still Equals
    ''' one where CanChangeUserDataPermission was set to False.
    ''' </summary>
    Private myChangeUserDataPermission As String = COMMON_OFF
    Public Property ChangeUserDataPermission() As String
        Get
            Return myChangeUserDataPermission
        End Get
        Set(ByVal Value As String)
            myChangeUserDataPermission = Value
        End Set
    End Property


#End Region

#Region "Methods"

    ''' <summary>
    ''' インスタンスのコピーメソッド
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>If create instance from this constructor, you can automaticaly copy instance.</remarks>
    Public Function Copy() As CSystemConnection
        Dim objInfo As New CSystemConnection
        With objInfo

            .PrefixSuffix = PrefixSuffix
            .MobilePrint = MobilePrint
            ' Takes the result of ConnectApplication's own Copy rather than sharing this
            ' instance's reference.
            .ConnectApplication = ConnectApplication.Copy
            .ChangeUserDataPermission = ChangeUserDataPermission

        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Dataobjectの等価性メソッド
    ''' </summary>
    ''' <param name="objInfo">CuseになるオブジェクトType</param>
    ''' <returns>True:一致   False:不一致</returns>
    ''' <remarks>If match properties both A & B properties return true.</remarks>
    Public Function Equals(ByVal objInfo As CSystemConnection) As Boolean
        ' Checks the fields in order and returns False at the first mismatch, using case-sensitive
        ' string comparison. objInfo, this instance's strings and ConnectApplication must not be
        ' Nothing, because Equals is called on them directly.
        With objInfo
            If Not PrefixSuffix.Equals(.PrefixSuffix) Then
                Return False
            ElseIf Not MobilePrint.Equals(.MobilePrint) Then
                Return False
            ElseIf Not ConnectApplication.Equals(.ConnectApplication) Then
                Return False
            ElseIf Not ChangeUserDataPermission.Equals(.ChangeUserDataPermission) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

#End Region

#Region "EnableSetting"
    ''' <summary>
    ''' Kept out of XML so only the string form is written. An empty or Nothing field reads False
    ''' here, and so does any text other than "On".
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsPrefixSuffix() As Boolean
        Get
            If myPrefixSuffix Is Nothing OrElse myPrefixSuffix.Length = 0 Then
                Return False
            ElseIf myPrefixSuffix.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myPrefixSuffix = COMMON_ON
            Else
                myPrefixSuffix = COMMON_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsMobilePrint() As Boolean
        Get
            If myMobilePrint Is Nothing OrElse myMobilePrint.Length = 0 Then
                Return False
            ElseIf myMobilePrint.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myMobilePrint = COMMON_ON
            Else
                myMobilePrint = COMMON_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CanChangeUserDataPermission() As Boolean
        Get
            If myChangeUserDataPermission Is Nothing OrElse myChangeUserDataPermission.Length = 0 Then
                Return False
            ElseIf myChangeUserDataPermission.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myChangeUserDataPermission = COMMON_ON
            Else
                myChangeUserDataPermission = COMMON_OFF
            End If
        End Set
    End Property


#End Region

End Class
End Namespace
