' Holds a flat set of string settings and one nested CValidity object in a mutable data object
' that XmlSerializer reads and writes through its public properties, under the XML type namespace
' given by the attribute. Every string field starts empty except Enable, which starts as "False".
' The nested object is created with the instance, so a fresh instance has no Nothing members. Copy
' builds a new instance field by field, and Equals compares the same fields in the same order, so
' a new property must be added to both for a copy to stay equal to its source.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(Namespace:="DataObjectV42.Device.AdminSetting.Network")> _
    Public Class CSsl

        ''' <summary>
        ''' Enable is kept as text rather than Boolean and defaults to the literal "False". Equals
        ''' compares it by exact string, so "false" or "0" counts as a different value.
        ''' </summary>
        Private myEnable As String = "False"

        Public Property Enable() As String

            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myOrganization As String = ""

        Public Property Organization() As String

            Get
                Return myOrganization
            End Get
            Set(ByVal value As String)
                myOrganization = value
            End Set
        End Property

        Private myPost As String = ""

        Public Property Post() As String

            Get
                Return myPost
            End Get
            Set(ByVal value As String)
                myPost = value
            End Set
        End Property

        Private myLocality As String = ""

        Public Property Locality() As String

            Get
                Return myLocality
            End Get
            Set(ByVal value As String)
                myLocality = value
            End Set
        End Property

        Private myState As String = ""

        Public Property State() As String

            Get
                Return myState
            End Get
            Set(ByVal value As String)
                myState = value
            End Set
        End Property

        Private myCountry As String = ""

        Public Property Country() As String

            Get
                Return myCountry
            End Get
            Set(ByVal value As String)
                myCountry = value
            End Set
        End Property

        ''' <summary>
        ''' Created eagerly so Copy and Equals can call into it without a Nothing check. If Nothing
        ''' is assigned through the setter, both of those methods throw NullReferenceException.
        ''' </summary>
        Private myValidity As New CValidity()

        Public Property Validity() As CValidity


            Get
                Return myValidity
            End Get
            Set(ByVal value As CValidity)
                myValidity = value
            End Set
        End Property

        Private myEncryptionStrength As String = ""

        Public Property EncryptionStrength() As String

            Get
                Return myEncryptionStrength
            End Get
            Set(ByVal value As String)
                myEncryptionStrength = value
            End Set
        End Property

        Private myRequestString As String = ""

        Public Property RequestString() As String

            Get
                Return myRequestString
            End Get
            Set(ByVal value As String)
                myRequestString = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクター			
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Function Copy : 本クラスののコピーを返します。
        ''' </summary>
        Public Function Copy() As CSsl
            Dim objInfo As New CSsl()
            With objInfo
                .Enable = Me.Enable
                .Organization = Me.Organization
                .Post = Me.Post
                .Locality = Me.Locality
                .State = Me.State
                .Country = Me.Country
                ' The nested object goes through its own Copy instead of the clone taking this
                ' instance's reference.
                .Validity = Me.Validity.Copy()
                .EncryptionStrength = Me.EncryptionStrength
                .RequestString = Me.RequestString

            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' 各項目値比較処理
        ''' </summary>		
        Public Function Equals(ByVal objInfo As CSsl) As Boolean
            ' String.Equals here is ordinal and case-sensitive, and the first differing field
            ' returns False at once. For example, Enable "False" against "false" ends the check at
            ' the first test. A Nothing argument, or a field set to Nothing on this instance,
            ' raises NullReferenceException instead of returning False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Organization.Equals(.Organization) Then
                    Return False
                End If
                If Not Me.Post.Equals(.Post) Then
                    Return False
                End If
                If Not Me.Locality.Equals(.Locality) Then
                    Return False
                End If
                If Not Me.State.Equals(.State) Then
                    Return False
                End If
                If Not Me.Country.Equals(.Country) Then
                    Return False
                End If
                ' Validity equality is delegated to CValidity.Equals, so whatever that method
                ' compares decides this step.
                If Not Me.Validity.Equals(.Validity) Then
                    Return False
                End If
                If Not Me.EncryptionStrength.Equals(.EncryptionStrength) Then
                    Return False
                End If
                If Not Me.RequestString.Equals(.RequestString) Then
                    Return False
                End If
            End With
            Return True

        End Function


    End Class

End Namespace
