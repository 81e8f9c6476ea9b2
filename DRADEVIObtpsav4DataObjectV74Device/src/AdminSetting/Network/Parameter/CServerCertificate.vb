Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' Server certificate fields held as text: expiration date, CN and chain.
    ''' </summary>
    Public Class CServerCertificate

#Region " Member "
        Private myExpirationDate As String = ""
        Private myCN As String = ""
        Private myChain As String = ""
#End Region

#Region " Const "
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region " Property "
        Public Property ExpirationDate() As String
            Get
                Return myExpirationDate
            End Get
            Set(ByVal value As String)
                myExpirationDate = value
            End Set
        End Property
        Public Property CN() As String
            Get
                Return myCN
            End Get
            Set(ByVal value As String)
                myCN = value
            End Set
        End Property
        Public Property Chain() As String
            Get
                Return myChain
            End Get
            Set(ByVal value As String)
                myChain = value
            End Set
        End Property

#End Region

#Region " Public Method "

        ''' <summary>
        ''' All fields are strings, so this copy is independent.
        ''' </summary>
        Public Function Copy() As CServerCertificate

            Dim objInfo As New CServerCertificate()
            With objInfo
                .ExpirationDate = Me.ExpirationDate
                .CN = Me.CN
                .Chain = Me.Chain
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' インスタンス　比較
        ''' </summary>
        ''' <param name="objInfo">比較するインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(objInfo As CServerCertificate) As Boolean

            ' Exact text comparison of the three fields. objInfo must not be Nothing.
            With objInfo
                If Not Me.ExpirationDate.Equals(.ExpirationDate) Then
                    Return False
                End If
                If Not Me.CN.Equals(.CN) Then
                    Return False
                End If
                If Not Me.Chain.Equals(.Chain) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

#Region " Property "
        ''' <summary>
        ''' Shares storage with ExpirationDate: setting the flag replaces the date text with "On" or
        ''' "Off", and reading it turns an empty value into "Off". Only the exact text "On" reads
        ''' True, so a real date reads as False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExpirationDate() As Boolean
            Get
                'Nothing対応 2010/02/08
                If (Me.myExpirationDate Is Nothing) OrElse (Me.myExpirationDate.Length = 0) Then
                    Me.myExpirationDate = COMMON_OFF
                End If
                If Me.myExpirationDate.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myExpirationDate = COMMON_ON
                Else
                    Me.myExpirationDate = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Shares storage with CN in the same way: writing the flag overwrites the CN text, and
        ''' reading stores "Off" when CN is empty.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCN() As Boolean
            Get
                'Nothing対応 2010/02/08
                If (Me.myCN Is Nothing) OrElse (Me.myCN.Length = 0) Then
                    Me.myCN = COMMON_OFF
                End If
                If Me.myCN.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myCN = COMMON_ON
                Else
                    Me.myCN = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Shares storage with Chain. Reading an empty Chain stores "Off", so a later Equals
        ''' against a copy that was never read returns False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsChain() As Boolean
            Get
                'Nothing対応 2010/02/08
                If (Me.myChain Is Nothing) OrElse (Me.myChain.Length = 0) Then
                    Me.myChain = COMMON_OFF
                End If
                If Me.myChain.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myChain = COMMON_ON
                Else
                    Me.myChain = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
