' Holds authentication capability values as strings, next to a CAuthData object. MaxEntry starts
' as "0", DefaultAuthType as "Device" and MiddleServerUse as "Off". Copy creates a new instance,
' copies the strings and copies AuthData through its own Copy, so the two instances share no
' CAuthData. Equals checks all four values in turn, and CompareWithout_MaxEntry checks the same
' values except MaxEntry. IsMiddleServerUse gives a Boolean view of the MiddleServerUse string and
' is skipped by the XML serializer, so only the string form is written.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace UserAuth
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth")> _
    Public Class CAuthCapability
        ''' <summary>
        ''' Const_ON and Const_OFF are the only two values that IsMiddleServerUse writes into
        ''' MiddleServerUse.
        ''' </summary>
        Public Const Const_ON As String = "On"
        Public Const Const_OFF As String = "Off"
        Public Const DefaultAuthType_Device As String = "Device"
        Public Const DefaultAuthType_Server As String = "Server"

        'Maximum Number of User - Add / Edit / Delete user
        Private myMaxEntry As String = "0"
        Public Property MaxEntry() As String
            Set(ByVal value As String)
                myMaxEntry = value
            End Set
            Get
                Return myMaxEntry
            End Get
        End Property

        Private myAuthData As CAuthData = New CAuthData()
        Public Property AuthData() As CAuthData
            Set(ByVal value As CAuthData)
                myAuthData = value
            End Set
            Get
                Return myAuthData
            End Get
        End Property

        Private myDefaultAuthType As String = DefaultAuthType_Device
        Public Property DefaultAuthType() As String
            Set(ByVal value As String)
                myDefaultAuthType = value
            End Set
            Get
                Return myDefaultAuthType
            End Get
        End Property

        Private myMiddleServerUse As String = Const_OFF
        Public Property MiddleServerUse() As String
            Set(ByVal value As String)
                myMiddleServerUse = value
            End Set
            Get
                Return myMiddleServerUse
            End Get
        End Property

        'Copy()メソッド
        '   機能：インスタンスを新規作成しインスタンスのコピー（※値渡し）を行う
        '   引数：None
        '   戻値：CAuthCapability 　作成したインスタンス
        '   備考：
        Public Function Copy() As CAuthCapability
            Dim objInfo As CAuthCapability = New CAuthCapability()
            objInfo.MaxEntry = Me.MaxEntry
            objInfo.AuthData = Me.AuthData.Copy()
            objInfo.DefaultAuthType = Me.DefaultAuthType
            objInfo.MiddleServerUse = Me.MiddleServerUse

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean
            ' The loop body runs once: a failed check returns False, and Exit While leaves after
            ' all four checks pass. String.Equals is case-sensitive, and a Nothing property on
            ' this instance throws. objInfo must not be Nothing.
            While (True)

                If (Me.MaxEntry.Equals(objInfo.MaxEntry) = False) Then
                    Return False
                End If

                If (Me.AuthData.Equals(objInfo.AuthData) = False) Then
                    Return False
                End If

                If (Me.DefaultAuthType.Equals(objInfo.DefaultAuthType) = False) Then
                    Return False
                End If

                If (Me.MiddleServerUse.Equals(objInfo.MiddleServerUse) = False) Then
                    Return False
                End If

                Exit While
            End While

            Return True
        End Function

        <XmlIgnore()> Public Property IsMiddleServerUse() As Boolean
            Set(ByVal value As Boolean)
                If value = True Then
                    myMiddleServerUse = Const_ON
                Else
                    myMiddleServerUse = Const_OFF
                End If
            End Set
            Get
                ' A Nothing or empty stored value is rewritten to "Off" on read, so reading this
                ' property can change MiddleServerUse.
                If (String.IsNullOrEmpty(Me.myMiddleServerUse) = True) Then
                    Me.myMiddleServerUse = Const_OFF
                End If

                ' Only the exact string "On" reads as True; "on" or "ON" reads as False.
                If (Me.myMiddleServerUse.Equals(Const_ON) = True) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>
        ''' Uses the same checks and order as Equals without MaxEntry, so two capabilities that
        ''' differ only in maximum user count compare equal here.
        ''' </summary>
        Public Function CompareWithout_MaxEntry(ByVal objInfo As CAuthCapability) As Boolean

            While (True)
                If (Me.AuthData.Equals(objInfo.AuthData) = False) Then
                    Return False
                End If

                If (Me.DefaultAuthType.Equals(objInfo.DefaultAuthType) = False) Then
                    Return False
                End If

                If (Me.MiddleServerUse.Equals(objInfo.MiddleServerUse) = False) Then
                    Return False
                End If

                Exit While
            End While

            Return True
        End Function

    End Class
End Namespace
