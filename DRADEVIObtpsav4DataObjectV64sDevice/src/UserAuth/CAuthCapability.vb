' Holds the device's user-authentication capability: the MaxEntry text, an auth data object, the
' default authentication type and the middle-server switch. MiddleServerUse and DefaultAuthType
' are stored as the strings named by the public constants. IsMiddleServerUse gives a Boolean view
' of the middle-server switch that is kept out of XML. Copy and Equals both go through all four
' values.
Option Strict On

Namespace UserAuth

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.UserAuth")> Public Class CAuthCapability

        '【XML Tag】"MaxEntry"  'OnOff6 NvRam
        Private myMaxEntry As String = "0"
        '【XML Tag】"AuthData"
        Private myAuthData As Parameter.CAuthData = New Parameter.CAuthData

        '[2016.01.15] 
        Public Const Const_ON As String = "On"
        Public Const Const_OFF As String = "Off"
        '【XML Tag】"MiddleServerUse" 
        Private myMiddleServerUse As String = Const_OFF
        ''' <summary>
        ''' Serialized string form of the middle-server switch; IsMiddleServerUse reads and writes
        ''' the same field, so either one can be used.
        ''' </summary>
        Public Property MiddleServerUse() As String
            Get
                Return myMiddleServerUse
            End Get
            Set(ByVal Value As String)
                myMiddleServerUse = Value
            End Set
        End Property

        '[2016.03.02] 
        Public Const DefaultAuthType_Device As String = "Device"
        Public Const DefaultAuthType_Server As String = "Server"
        Private myDefaultAuthType As String = DefaultAuthType_Device
        Public Property DefaultAuthType() As String
            Get
                Return myDefaultAuthType
            End Get
            Set(ByVal Value As String)
                myDefaultAuthType = Value
            End Set
        End Property

        Public Property MaxEntry() As String
            Get
                Return myMaxEntry
            End Get
            Set(ByVal Value As String)
                myMaxEntry = Value
            End Set
        End Property

        Public Property AuthData() As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth.Parameter.CAuthData
            Get
                Return myAuthData
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth.Parameter.CAuthData)
                myAuthData = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CAuthCapability
            Dim obj As New CAuthCapability
            With obj
                .MaxEntry = Me.MaxEntry
                ' AuthData goes through its own Copy instead of assigning the same reference,
                ' while the three strings are assigned directly.
                .AuthData = Me.AuthData.Copy
                .DefaultAuthType = Me.DefaultAuthType
                .MiddleServerUse = Me.myMiddleServerUse
            End With
            Return obj
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and this instance's strings must not be Nothing, because
        ''' each check calls Equals on them directly; the string comparisons are ordinal and
        ''' case-sensitive.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthCapability) As Boolean
            With objInfo
                If Not (Me.MaxEntry.Equals(.MaxEntry)) Then Return False
                If Not (Me.AuthData.Equals(.AuthData)) Then Return False
                If Not (Me.DefaultAuthType.Equals(.DefaultAuthType)) Then Return False
                If Not (Me.myMiddleServerUse.Equals(.myMiddleServerUse)) Then Return False
            End With
            Return True
            '▲Equalsオーバーライド
        End Function

        <System.Xml.Serialization.XmlIgnore()> Public Property IsMiddleServerUse() As Boolean
            Get
                ' Null or empty text is rewritten to Off as a side effect of reading, so only the
                ' exact text On gives True; for example, on or ON read as False.
                If (String.IsNullOrEmpty(Me.myMiddleServerUse)) Then
                    Me.myMiddleServerUse = Const_OFF
                End If
                If (Me.myMiddleServerUse.Equals(Const_ON)) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    Me.myMiddleServerUse = Const_ON
                Else
                    Me.myMiddleServerUse = Const_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
