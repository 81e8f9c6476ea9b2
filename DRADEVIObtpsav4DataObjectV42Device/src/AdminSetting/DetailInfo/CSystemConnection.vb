' Holds two On/Off switches as strings plus a nested connect-application object, with XmlIgnore'd
' Boolean views over the strings. Copy gives the result its own CConnectApplication through that
' type's Copy. Equals compares the two strings ordinally and then hands over to the nested
' object's typed Equals.
#Region " Option & Import "

Option Strict On
Option Explicit On

#End Region

Namespace AdminSetting.DetailInfo
    Public Class CSystemConnection

#Region " Field "

        Private myPrefixSuffix As String
        Private myMobilePrint As String
        ''' <summary>
        ''' Copy and Equals call methods on this object, so it must stay non-Nothing; the
        ''' constructor supplies an empty instance.
        ''' </summary>
        Private myConnectApplication As Parameter.CConnectApplication

        ''' <summary>
        ''' The Boolean setters write these values, and the getters match "On" exactly.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

#End Region

#Region " 公開プロパティ定義 "

        Public Property PrefixSuffix() As String
            Get
                Return myPrefixSuffix
            End Get
            Set(ByVal value As String)
                myPrefixSuffix = value
            End Set
        End Property

        Public Property MobilePrint() As String
            Get
                Return myMobilePrint
            End Get
            Set(ByVal value As String)
                myMobilePrint = value
            End Set
        End Property

        Public Property ConnectApplication() As Parameter.CConnectApplication
            Get
                Return myConnectApplication
            End Get
            Set(ByVal value As Parameter.CConnectApplication)
                myConnectApplication = value
            End Set
        End Property

#End Region

#Region " Constructor "

        Public Sub New()

            myPrefixSuffix = ""
            myMobilePrint = ""
            myConnectApplication = New Parameter.CConnectApplication

        End Sub

#End Region

#Region " Public Method "

        Public Function Copy() As CSystemConnection

            Dim _copy As New CSystemConnection
            With _copy
                .PrefixSuffix = PrefixSuffix
                .MobilePrint = MobilePrint
                ' Deep-copies the nested object, so later changes made through the copy's
                ' ConnectApplication do not reach this instance.
                .ConnectApplication = ConnectApplication.Copy
            End With
            Return _copy

        End Function

        ''' <summary>
        ''' Checks PrefixSuffix, then MobilePrint, then the nested object, and stops at the first
        ''' mismatch. The string checks are case-sensitive, and the argument must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSystemConnection) As Boolean
            Dim _info As CSystemConnection = objInfo
            If Not PrefixSuffix.Equals(_info.PrefixSuffix) Then
                Return False
            End If

            If Not MobilePrint.Equals(_info.MobilePrint) Then
                Return False
            End If

            If Not ConnectApplication.Equals(_info.ConnectApplication) Then
                Return False
            End If

            _info = Nothing
            Return True

        End Function

#End Region

#Region " Public Property "

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPrefixSuffix() As Boolean
            Get
                ' Nothing or empty text reads False; otherwise only exact "On" reads True, so "on"
                ' and "Off" read False. Setting False writes "Off", which reads the same as the
                ' constructor's "" but fails Equals against it.
                If myPrefixSuffix Is Nothing OrElse myPrefixSuffix.Length = 0 Then
                    Return False
                Else
                    If myPrefixSuffix.Equals(COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myPrefixSuffix = COMMON_ON
                Else
                    myPrefixSuffix = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same exact-"On" rule as IsPrefixSuffix, with the same ""-versus-"Off" effect on Equals.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsMobilePrint() As Boolean
            Get
                If myMobilePrint Is Nothing OrElse myMobilePrint.Length = 0 Then
                    Return False
                Else
                    If myMobilePrint.Equals(COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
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
#End Region


    End Class

End Namespace
