' Describes a user-authentication capability: a maximum entry count kept as text, a nested
' CAuthData, a default authentication type and a middle-server flag stored as the text "On" or
' "Off". IsMiddleServerUse gives a Boolean view of that flag, is left out of XML serialization,
' and reads and writes the same field that MiddleServerUse exposes. Copy and Equals cover
' MaxEntry, AuthData, DefaultAuthType and MiddleServerUse, and AuthData is handled by its own Copy
' and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter

Namespace UserAuth


    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.UserAuth")> _
    Public Class CAuthCapability
        ''' <summary>
        ''' Const_ON and Const_OFF are the only values that IsMiddleServerUse writes into the
        ''' middle-server field.
        ''' </summary>
        Public Const Const_ON As String = "On"
        Public Const Const_OFF As String = "Off"

        '機能概要：MaxEntry
        Private myMaxEntry As String = "0"
        '機能概要：CAuthData
        Private myAuthData As New CAuthData
        '機能概要：MiddleServerUse
        Private myMiddleServerUse As String = Const_OFF
        '機能概要：DefaultAuthType
        Private myDefaultAuthType As String = DefaultAuthType_Device

        Public Sub New()
            MyBase.New()
        End Sub
        Public Function Copy() As CAuthCapability
            Dim objInfo As New CAuthCapability
            With objInfo
                .MaxEntry = Me.MaxEntry
                ' AuthData is replaced with the result of its own Copy rather than shared; the
                ' three strings are assigned directly.
                .AuthData = Me.AuthData.Copy()
                .DefaultAuthType = Me.DefaultAuthType
                .MiddleServerUse = Me.MiddleServerUse
            End With
            Return objInfo
        End Function


        Public Overloads Function Equals(ByVal objInfo As CAuthCapability) As Boolean
            ' objInfo must not be Nothing, and MaxEntry, DefaultAuthType and MiddleServerUse must
            ' be set on this instance, since Equals is called on each; the string comparisons are
            ' ordinal.
            With objInfo
                If Not (Me.MaxEntry.Equals(.MaxEntry)) Then
                    Return False
                End If
                If Not (Me.AuthData.Equals(.AuthData)) Then
                    Return False
                End If
                If Not (Me.DefaultAuthType.Equals(.DefaultAuthType)) Then
                    Return False
                End If
                If Not (Me.MiddleServerUse.Equals(.MiddleServerUse)) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Defaults to "0" as text; Equals compares it as a string, so "0" and "00" differ.
        ''' </summary>
        Public Property MaxEntry() As String
            Get
                Return myMaxEntry
            End Get
            Set(ByVal Value As String)
                myMaxEntry = Value
            End Set
        End Property

        Public Property AuthData() As CAuthData
            Get
                Return myAuthData
            End Get
            Set(ByVal Value As CAuthData)
                myAuthData = Value
            End Set
        End Property

        '機能概要：デフォルト認証方式
        Public Const DefaultAuthType_Device As String = "Device"
        Public Const DefaultAuthType_Server As String = "Server"
        ''' <summary>
        ''' Starts as DefaultAuthType_Device; any string is stored as given, including values other
        ''' than the two constants.
        ''' </summary>
        Public Property DefaultAuthType() As String
            Get
                Return myDefaultAuthType
            End Get
            Set(ByVal Value As String)
                myDefaultAuthType = Value
            End Set
        End Property

        Public Property MiddleServerUse() As String
            Get
                Return myMiddleServerUse
            End Get
            Set(ByVal Value As String)
                myMiddleServerUse = Value
            End Set
        End Property

        '機能概要：ミドルサーバ使用プロパティ
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMiddleServerUse() As Boolean
            Get
                ' The getter writes back: reading IsMiddleServerUse when the field is Nothing or
                ' empty sets it to "Off", so MiddleServerUse reads "Off" afterwards.
                If String.IsNullOrEmpty(Me.myMiddleServerUse) = True Then
                    Me.myMiddleServerUse = Const_OFF
                End If

                ' Only the exact text "On" gives True; "on", "ON" or "Yes" all read as False.
                If Me.myMiddleServerUse.Equals(Const_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Setting True stores "On" and False stores "Off", so after a write through this
                ' property the string property holds one of the two constants.
                If value = True Then
                    Me.myMiddleServerUse = Const_ON
                Else
                    Me.myMiddleServerUse = Const_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
