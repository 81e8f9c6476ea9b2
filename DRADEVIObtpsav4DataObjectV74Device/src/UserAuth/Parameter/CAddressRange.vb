Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Serialized in the "CommonMode" XML namespace, unlike the other types here.
    ''' </summary>
    <XmlType(Namespace:="CommonMode", TypeName:="AddressRange")>
    Public Class CAddressRange
        Private myIndex As String
        Private myStartAddress As String
        Private myEndAddress As String
        ''' <summary>
        ''' Marks a cleared address. New leaves both addresses empty instead, and IsInit treats
        ''' either form as unset.
        ''' </summary>
        Private Const INITIAL_RANGE As String = "0.0.0.0"

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        Public Property StartAddress() As String
            Get
                Return Me.myStartAddress
            End Get
            Set(ByVal Value As String)
                Me.myStartAddress = Value
            End Set
        End Property

        Public Property EndAddress() As String
            Get
                Return Me.myEndAddress
            End Get
            Set(ByVal Value As String)
                Me.myEndAddress = Value
            End Set
        End Property

        Public Sub New()
            ' Empty strings rather than Nothing let Equals run on a fresh instance without a null
            ' reference, and XmlSerializer keeps these values for any element a document omits.
            Me.myIndex = ""
            Me.myStartAddress = ""
            Me.myEndAddress = ""
        End Sub

        Public Function Copy() As CAddressRange
            Dim objNewInstance As New CAddressRange()
            With objNewInstance
                ' Index is copied along with the addresses because Equals compares it. Strings are
                ' immutable, so the copy changes independently of its source.
                .Index = Me.Index
                .StartAddress = Me.StartAddress
                .EndAddress = Me.EndAddress
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Index takes part, so the same range under another index is unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAddressRange) As Boolean
            With objInfo
                ' Fields are compared in the order Index, StartAddress, EndAddress, and the first
                ' difference returns False. A Nothing field on this side throws, while one only on
                ' objInfo's side just gives False.
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.StartAddress.Equals(.StartAddress) = False Then
                    Return False
                End If
                If Me.EndAddress.Equals(.EndAddress) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Leaves Index as it is.
        ''' </summary>
        Public Sub ClearRange()
            Me.myStartAddress = INITIAL_RANGE
            Me.myEndAddress = INITIAL_RANGE
        End Sub

        Public Function IsInit() As Boolean
            If (String.IsNullOrEmpty(Me.myStartAddress) OrElse Me.myStartAddress = INITIAL_RANGE) AndAlso _
                (String.IsNullOrEmpty(Me.myEndAddress) OrElse Me.myEndAddress = INITIAL_RANGE) Then
                Return True
            End If
            Return False
        End Function


    End Class
End Namespace
