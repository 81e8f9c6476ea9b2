' Describes a device's user-authentication capability: maximum entry count, authentication data,
' default authentication type and whether a middle server is used. The middle-server flag is
' stored as the text On or Off, and IsMiddleServerUse gives a Boolean view of it that is excluded
' from XML. Copy and Equals cover the same four properties, so a new property must be added to
' both.
Namespace UserAuth
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV69.Device.UserAuth")> _
    Public Class CAuthCapability

        ''' <summary>
        ''' Stored as text rather than a number, so Equals compares it as a string: 0 and 00 differ.
        ''' </summary>
        Private myMaxEntry As String = "0"
        ''' <summary>
        ''' Created with each instance, so AuthData is non-Nothing unless a caller assigns Nothing;
        ''' Copy and Equals both call methods on it.
        ''' </summary>
        Private myAuthData As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthData

        Private myDefaultAuthType As String
        Private myMiddleServerUse As String = Const_OFF

        Public Const Const_ON As String = "On"
        Public Const Const_OFF As String = "Off"

        Public Const DefaultAuthType_Device As String = "Device"
        Public Const DefaultAuthType_Server As String = "Server"

        '       --------------------------------------------------
        '       Property <MaxEntry>
        '       --------------------------------------------------
        ''' <summary>
        ''' 最大登録数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxEntry() As String
            Get
                Return myMaxEntry
            End Get
            Set(ByVal value As String)
                myMaxEntry = value
            End Set
        End Property


        '       --------------------------------------------------
        '       Property <AuthData>
        '       --------------------------------------------------
        Public Property AuthData() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthData
            Get
                Return myAuthData
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthData)
                myAuthData = value
            End Set
        End Property

        '       --------------------------------------------------
        '       Property <DefaultAuthType>
        '       --------------------------------------------------
        ''' <summary>
        ''' デフォルト認証方式
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DefaultAuthType() As String
            Get
                Return myDefaultAuthType
            End Get
            Set(ByVal value As String)
                myDefaultAuthType = value
            End Set
        End Property

        '       --------------------------------------------------
        '       Property <MiddleServerUse>
        '       --------------------------------------------------
        ''' <summary>
        ''' ミドルサーバー使用有無
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MiddleServerUse() As String
            Get
                Return myMiddleServerUse
            End Get
            Set(ByVal value As String)
                myMiddleServerUse = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMiddleServerUse() As Boolean
            Get
                ' The getter writes back: an empty or Nothing value is replaced by Off in the
                ' field, so reading this property changes what MiddleServerUse and Equals see
                ' afterwards.
                If String.IsNullOrEmpty(myMiddleServerUse) Then myMiddleServerUse = Const_OFF
                ' Only an exact, case-sensitive match counts: on, ON or True all give False.
                If myMiddleServerUse.Equals(Const_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myMiddleServerUse = Const_ON
                Else
                    myMiddleServerUse = Const_OFF
                End If
            End Set
        End Property

        '       ==========================================================
        '       <Method>
        '           New
        '       ==========================================================
        ''' <summary>
        ''' コンストラクタ.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every new instance, including each one made by Copy, starts with the Device type
            ' until a setter replaces it.
            myDefaultAuthType = DefaultAuthType_Device
        End Sub

        '       ==========================================================
        '       <Method>
        '           Copy
        '       ==========================================================
        ''' <summary>
        ''' インスタンスのコピーを作成する.
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthCapability
            Dim objRet As New CAuthCapability

            With objRet
                .MaxEntry = Me.MaxEntry
                ' AuthData goes through its own Copy method while the strings are assigned
                ' directly, so a Nothing MiddleServerUse stays Nothing in the copy.
                .AuthData = Me.AuthData.Copy()
                .DefaultAuthType = Me.DefaultAuthType
                .MiddleServerUse = Me.MiddleServerUse
            End With

            Return objRet
        End Function

        '       ==========================================================
        '       <Method>
        '           Equals
        '       ==========================================================
        ''' <summary>
        ''' 対象インスタンスとの比較を行う.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean
            ' Checks MaxEntry, AuthData, DefaultAuthType and MiddleServerUse in that order and
            ' stops at the first difference; objInfo and this instance's string properties must be
            ' non-Nothing. Raw text is compared, so an empty MiddleServerUse on one side and Off
            ' on the other are unequal, even though both read False through IsMiddleServerUse. The
            ' exception is when that getter has already rewritten the empty one to Off.
            With objInfo
                If Not Me.MaxEntry.Equals(.MaxEntry) Then Return False
                If Not Me.AuthData.Equals(.AuthData) Then Return False
                If Not Me.DefaultAuthType.Equals(.DefaultAuthType) Then Return False
                If Not Me.MiddleServerUse.Equals(.MiddleServerUse) Then Return False
            End With
            Return True
        End Function


    End Class
End Namespace
