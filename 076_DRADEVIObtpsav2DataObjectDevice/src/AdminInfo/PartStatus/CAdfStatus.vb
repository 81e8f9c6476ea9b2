' Records the state of a part as three text values: a type, whether paper is present, and whether
' it is open. Copy duplicates all three, and Equals compares them in declaration order. No flag is
' parsed or checked here, so any text, such as a number or a word, is stored and compared exactly
' as given.
Imports System.Xml.Serialization


Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObject.Device.AdminInfo.PartStatus")> _
    Public Class CAdfStatus
#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Copy "
        ''' <summary>
        ''' The three members are immutable strings, so assigning them makes a copy that cannot
        ''' change along with the original.
        ''' </summary>
        Public Function Copy() As CAdfStatus
            Dim objInfo As New CAdfStatus
            With objInfo
                .Type = Me.Type
                .PaperExist = Me.PaperExist
                .Open = Me.Open
            End With
            Return objInfo
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' objInfo must not be Nothing, and no member on this side may be Nothing. Type, PaperExist
        ''' and Open are compared ordinally and case-sensitively in that order, and the first
        ''' difference returns False. For example, Open "True" and "true" compare unequal.
        ''' </summary>
        Public Overloads Function Equals( _
                ByVal objInfo As CAdfStatus) As Boolean

            With objInfo
                ' Type
                If (Not (Me.Type.Equals(.Type))) Then
                    Return False
                End If
                ' PaperExist
                If (Not (Me.PaperExist.Equals(.PaperExist))) Then
                    Return False
                End If
                ' Open
                If (Not (Me.Open.Equals(.Open))) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region " Field "
        ''' <summary>
        ''' The "" defaults let a freshly built instance be copied and compared without setting
        ''' anything.
        ''' </summary>
        Private myType As String = ""
        Private myPaperExist As String = ""
        Private myOpen As String = ""


#End Region

#Region " Property "
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property PaperExist() As String
            Get
                Return myPaperExist
            End Get
            Set(ByVal Value As String)
                myPaperExist = Value
            End Set
        End Property
        Public Property Open() As String
            Get
                Return myOpen
            End Get
            Set(ByVal Value As String)
                myOpen = Value
            End Set
        End Property
#End Region

    End Class
End Namespace
