Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>Driver password setting class</summary>
    Public Class CDriverPasswordSetting

#Region " Constants "
        ''' <summary>Comfuc state ON constant.</summary>
        Public Const CONFUC_ON As String = "On"
        ''' <summary>Comfuc state OFF constant.</summary>
        Public Const CONFUC_OFF As String = "Off"

#End Region

#Region " Member "

        ''' <summary>enable member variable</summary>
        Private myEnable As String
        '''<summary>PanelPassword member variable</summary>
        Private myPassword As String

#End Region

#Region " Constructors & Destructors "

        ''' <summary>Constructor</summary>
        Public Sub New()
            ' Enable starts empty. IsEnable treats that as off and rewrites it to "Off" on the
            ' first read.
            myEnable = ""
            myPassword = ""
        End Sub

#End Region

#Region " Property "
        ''' <summary>Gets or sets the Enable attribute.</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>Gets or sets the Password attribute.</summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

#End Region

#Region " Methods "
        ''' <summary>Copy this CDriverPasswordSetting instance to a new copy.</summary>
        ''' <returns>A CDriverPasswordSetting instance</returns>
        Public Function Copy() As CDriverPasswordSetting

            Dim objCopy As New CDriverPasswordSetting

            With objCopy
                .Enable = Enable
                ' The password is copied as the same plain string.
                .Password = Password
            End With

            Return objCopy

        End Function

        ''' <summary>Determine whether this instance of CDriverPasswordSetting is equal to another.</summary>
        ''' <param name="objInfo">CDriverPasswordSetting to compare</param>
        ''' <returns>True if equal; False if not</returns>
        Public Function Equals(ByVal objInfo As CDriverPasswordSetting) As Boolean
            With objInfo
                ' Enable is compared case-sensitively here, although IsEnable is not. "on" and
                ' "On" read the same there but are unequal here.
                If Not Enable.Equals(objInfo.Enable) Then Return False
                'Password
                If Not Password.Equals(objInfo.Password) Then Return False

            End With

            Return True

        End Function
#End Region

        ''' <summary>Gets or sets whether the driver password is enabled</summary>
        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' Reading IsEnable turns an empty Enable into "Off", so a copy taken earlier no
                ' longer compares equal.
                If (myEnable Is Nothing OrElse (myEnable.Length = 0)) Then
                    myEnable = CONFUC_OFF
                End If

                ' The check is case-insensitive: "on", "ON" and "On" all count as enabled, unlike
                ' the other IsEnable properties here.
                Return myEnable.ToUpper.Equals(CONFUC_ON.ToUpper)
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = CONFUC_ON
                Else
                    myEnable = CONFUC_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
