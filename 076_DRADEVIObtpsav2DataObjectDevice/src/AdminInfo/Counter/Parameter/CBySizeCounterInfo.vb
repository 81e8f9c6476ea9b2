' One by-size counter entry made of four strings: index, size code, paper type and count. Copy
' duplicates all four, and Equals compares them in that order. The count stays as text here and is
' turned into a number only by the list's GetByType. Each field starts as an empty string, so a
' default instance can be copied and compared without setup.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
    <XmlType(Namespace:="DataObject.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo
#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Copy "
        ''' <summary>
        ''' All four members are strings, which are immutable, so assigning them gives the copy its
        ''' own independent values.
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfo
            Dim objInfo As New CBySizeCounterInfo
            With objInfo
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With
            Return objInfo
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' objInfo must not be Nothing, and none of this instance's members may be Nothing. The
        ''' comparisons run Index, SizeCode, PaperType, then Count, each ordinal and case-sensitive,
        ''' and the first difference returns False. For example, Count "100" and "0100" are unequal
        ''' even though they parse to the same number.
        ''' </summary>
        Public Overloads Function Equals( _
                ByVal objInfo As CBySizeCounterInfo) As Boolean
            With objInfo
                ' Index
                If (Not (Me.Index.Equals(.Index))) Then
                    Return False
                End If
                ' SizeCode
                If (Not (Me.SizeCode.Equals(.SizeCode))) Then
                    Return False
                End If
                ' PaperType
                If (Not (Me.PaperType.Equals(.PaperType))) Then
                    Return False
                End If
                ' Count
                If (Not (Me.Count.Equals(.Count))) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region " Field "
        ''' <summary>
        ''' The "" defaults are what keep Equals from dereferencing Nothing on a new instance.
        ''' </summary>
        Private myIndex As String = ""
        Private mySizeCode As String = ""
        Private myPaperType As String = ""
        Private myCount As String = ""
#End Region

#Region " Property "
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property
        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
            End Set
        End Property
        ''' <summary>
        ''' Stored as text. The list's GetByType parses it with Convert.ToInt64, which fails on ""
        ''' or non-numeric text.
        ''' </summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property
#End Region

    End Class
End Namespace
