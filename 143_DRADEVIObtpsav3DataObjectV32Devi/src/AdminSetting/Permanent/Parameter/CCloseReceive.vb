' Holds closed-receive settings as two strings, an on flag and a password, and both start empty.
' Copy copies both into a new instance, and Equals compares the flag and then the password. There
' is no Boolean view in this class, so CloseOn is read and written only as text.
Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CCloseReceive

#Region "Member"

        ''' <summary>
        ''' クローズ・レシーブ(クローズON)
        ''' </summary>
        Private myCloseOn As String = ""
        ''' <summary>
        '''クローズ・レシーブ(暗証番号)
        ''' </summary>
        Private myPassword As String = ""

#End Region

#Region "Property"
        ''' <summary>
        ''' クローズ・レシーブ
        ''' (クローズON)
        ''' </summary>
        Public Property CloseOn() As String
            Get
                Return Me.myCloseOn
            End Get
            Set(ByVal Value As String)
                Me.myCloseOn = Value
            End Set
        End Property
        ''' <summary>
        ''' クローズ・レシーブ(暗証番号)
        ''' </summary>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property
#End Region

#Region "Method"

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>自身のコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCloseReceive
            Dim Info As New CCloseReceive
            With Info
                .CloseOn = Me.CloseOn
                ' The password string is copied as it is; this class applies no transformation to
                ' it.
                .Password = Me.Password
            End With
            Return Info

        End Function

        ''' <summary>
        ''' 等しいかどうか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>等しいかどうか</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCloseReceive) As Boolean

            ' Uses ordinal String.Equals, so a password that differs only in case makes the
            ' objects unequal; objInfo must not be Nothing, and neither string on this instance
            ' may be Nothing.
            With objInfo
                If CloseOn.Equals(.CloseOn) = False Then Return False
                If Password.Equals(.Password) = False Then Return False
            End With
            Return True

        End Function

#End Region

    End Class

End Namespace
