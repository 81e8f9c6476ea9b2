' Holds SSL certificate request details as XML-serializable properties. These are an enable flag,
' organization, post, locality, state, country, a nested validity object, the encryption strength
' and a request string. Every value except Validity is a plain string stored without conversion or
' checking. Copy duplicates the strings and hands Validity to its own Copy. Equals compares each
' field in declaration order and stops at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Sets only the XML namespace, so the XML type name remains the class name CSsl.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV422.Device.AdminSetting.Network")> _
    Public Class CSsl
        ''' <summary>
        ''' Enable defaults to the text "False"; this class has no Boolean view of it.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' The certificate subject fields all start as empty strings.
        ''' </summary>
        Private myOrganization As String = ""
        Private myPost As String = ""
        Private myLocality As String = ""
        Private myState As String = ""
        Private myCountry As String = ""
        ''' <summary>
        ''' Created with the instance so that Copy and Equals can call into it on a new object.
        ''' </summary>
        Private myValidity As CValidity = New CValidity

        Private myEncryptionStrength As String = ""
        Private myRequestString As String = ""

#Region "<プロパティ>"
        
        ''' <summary>
        ''' The setters use the implicit Value parameter and store whatever they receive, including
        ''' Nothing.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set
                myEnable = Value
            End Set
        End Property
        
        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set
                myOrganization = Value
            End Set
        End Property
        
        Public Property Post() As String
            Get
                Return myPost
            End Get
            Set
                myPost = Value
            End Set
        End Property

        Public Property Locality() As String
            Get
                Return myLocality
            End Get
            Set
                myLocality = Value
            End Set
        End Property

        Public Property State() As String
            Get
                Return myState
            End Get
            Set
                myState = Value
            End Set
        End Property

        Public Property Country() As String
            Get
                Return myCountry
            End Get
            Set
                myCountry = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the held CValidity reference, so edits through it change this instance.
        ''' </summary>
        Public Property Validity() As CValidity
            Get
                Return myValidity
            End Get
            Set
                myValidity = Value
            End Set
        End Property
        
        Public Property EncryptionStrength() As String
            Get
                Return myEncryptionStrength
            End Get
            Set
                myEncryptionStrength = Value
            End Set
        End Property

        Public Property RequestString() As String
            Get
                Return myRequestString
            End Get
            Set
                myRequestString = Value
            End Set
        End Property

#End Region


        '*********************************************************************************
        'Method  :New
        'Function:コンストラクタ
        'Argument:なし
        'Return  :なし   
        'Comment :SSL初期化処理 ※手動入力
        '*********************************************************************************
        Public Sub New()

        End Sub

        '*********************************************************************************
        'Method  :Copy
        'Function:インスタンス内容複製
        'Argument:なし
        'Return  :CSsl   
        'Comment :インスタンスのコピー
        '*********************************************************************************
        Public Function Copy() As CSsl
            ' A fresh instance provides the defaults, and each property is then overwritten.
            Dim myInstance As CSsl = New CSsl
            With myInstance
                .Enable = Enable
                .Organization = Organization
                .Post = Post
                .Locality = Locality
                .State = State
                .Country = Country
                ' Validity is passed through CValidity.Copy rather than assigned this instance's
                ' reference.
                .Validity = Validity.Copy
                .EncryptionStrength = EncryptionStrength
                .RequestString = RequestString
            End With
            Return myInstance
        End Function


        '*********************************************************************************
        'Method  :Equals
        'Function:情報比較
        'Argument:CSsl：判定情報
        'Return  :Boolean.True:同一,False:非同一
        'Comment :プロパティ同士比較を行う オブジェクトの場合,オブジェクトの比較メソッドを使用
        '*********************************************************************************
        Public Function Equals(ByVal objInfo As CSsl) As Boolean
            ' objInfo must not be Nothing, and this instance's string properties must be non-null,
            ' or a NullReferenceException is raised.
            With objInfo
                ' String.Equals is ordinal, so text differing only in letter case counts as a
                ' change.
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Organization.Equals(.Organization) = False Then
                    Return False
                End If
                If Post.Equals(.Post) = False Then
                    Return False
                End If
                If Locality.Equals(.Locality) = False Then
                    Return False
                End If
                If State.Equals(.State) = False Then
                    Return False
                End If
                If Country.Equals(.Country) = False Then
                    Return False
                End If
                ' The nested validity comparison is delegated to CValidity.Equals.
                If Validity.Equals(.Validity) = False Then
                    Return False
                End If
                If EncryptionStrength.Equals(.EncryptionStrength) = False Then
                    Return False
                End If
                If RequestString.Equals(.RequestString) = False Then
                    Return False
                End If
                ' Reached only when all nine comparisons matched.
                Return True
            End With
        End Function

    End Class
End Namespace
