' Holds a client function setting as three strings. Copy and Equals work member by member, and
' IsEnable maps Enable to and from the "On" and "Off" constants.
Option Explicit On
Option Strict On
Namespace AdminSetting.Permanent.Parameter
#Region " CClientFuncSetting Class "
    Public Class CClientFuncSetting

#Region " Const Area "

        ''' ----------------------------------------------------------------------
        '''  Const Area
        ''' ----------------------------------------------------------------------
        Public Const ENABLE_ON As String = "On"
        Public Const ENABLE_OFF As String = "Off"

        ''' <summary>
        ''' A third possible Enable value; IsEnable, like any text other than exactly "On", reads it
        ''' as False.
        ''' </summary>
        Public Const Enable_Unidentified As String = "Unidentified"

#End Region

#Region " Properties "

        ''' ----------------------------------------------------------------------
        '''  Property
        ''' ----------------------------------------------------------------------
        Private myEnable As String = ""
        ''' <summary>
        ''' Enable starts empty, which IsEnable reports as False without changing the field.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myProtocol As String = ""
        Public Property Protocol() As String
            Get
                Return myProtocol
            End Get
            Set(ByVal value As String)
                myProtocol = value
            End Set
        End Property

        Private myConnectionTimeout As String = ""
        Public Property ConnectionTimeout() As String
            Get
                Return myConnectionTimeout
            End Get
            Set(ByVal value As String)
                myConnectionTimeout = value
            End Set
        End Property

#End Region

#Region " Constractor "

        ''' ----------------------------------------------------------------------
        '''  Constractor
        ''' ----------------------------------------------------------------------
        Public Sub New()
        End Sub

#End Region

#Region " Method "

        ''' ----------------------------------------------------------------------
        '''  Method
        ''' ----------------------------------------------------------------------
        Public Function Copy() As CClientFuncSetting

            Dim objInfo As New CClientFuncSetting

            With objInfo
                .Enable = Me.Enable
                .Protocol = Me.Protocol
                .ConnectionTimeout = Me.ConnectionTimeout
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison of the three strings in order. objInfo, and this
        ''' instance's strings, must not be Nothing, or the call throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CClientFuncSetting) As Boolean

            With objInfo

                If (Not Enable.Equals(.Enable)) Then
                    Return False
                End If

                If (Not Protocol.Equals(.Protocol)) Then
                    Return False
                End If

                If (Not ConnectionTimeout.Equals(.ConnectionTimeout)) Then
                    Return False
                End If

            End With

            Return True

        End Function

#End Region

#Region " Serialize Properties "

        ''' <summary>
        ''' Uses VB's = operator rather than String.Equals, so a Nothing Enable compares like an
        ''' empty string and gives False instead of throwing. Under the default Option Compare
        ''' Binary, "on" still does not match "On". The setter stores only ENABLE_ON or ENABLE_OFF.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If myEnable = ENABLE_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = ENABLE_ON
                Else
                    myEnable = ENABLE_OFF
                End If
            End Set
        End Property

#End Region

    End Class
#End Region
End Namespace
