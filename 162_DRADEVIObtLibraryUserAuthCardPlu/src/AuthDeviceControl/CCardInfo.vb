Imports System


Namespace AuthDeviceControl
    ''' <summary>
    ''' Base for card types: id, name, type info, maximum length and padding. Subclasses define how
    ''' an id is converted and how two ids are compared.
    ''' </summary>
    Public MustInherit Class CCardInfo

        Private m_ID As String = ""
        ''' <summary>
        ''' The id pf the card
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ID() As String
            Get
                Return m_ID
            End Get
            Set(ByVal value As String)
                m_ID = value
            End Set
        End Property

        Private m_Name As String = ""
        ''' <summary>
        ''' Card Name 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing until set. Every subclass shown creates it in its constructor.
        ''' </summary>
        Private m_CardType As CCardTypeInfo
        ''' <summary>
        ''' card type info
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardTypeInfo() As CCardTypeInfo
            Get
                Return m_CardType
            End Get
            Set(ByVal value As CCardTypeInfo)
                m_CardType = value
            End Set
        End Property

        ''' <summary>
        ''' alias for the cardtypeinfo.cardtype.
        ''' </summary>
        ''' <param name="cardType"></param>
        ''' <remarks></remarks>
        Public Sub SetCardType(ByVal cardType As String)
            ' CardTypeInfo must not be Nothing. Enum.Parse is case-sensitive. An unknown or empty
            ' name throws ArgumentException, and Nothing throws ArgumentNullException. A numeric
            ' string such as "2" is accepted even if no member has that value.
            Me.CardTypeInfo.CardType = CType([Enum].Parse(GetType(CCardTypeInfo.ECardType), cardType), CCardTypeInfo.ECardType)
        End Sub

        ''' <summary>
        ''' The defaults of 16 and "FF" apply unless a subclass or caller sets other values.
        ''' </summary>
        Private m_MaxLength As Integer = 16
        ''' <summary>
        ''' max length of the card id
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxLength() As Integer
            Get
                Return m_MaxLength
            End Get
            Set(ByVal value As Integer)
                m_MaxLength = value
            End Set
        End Property
        Private m_RequirePadding As Boolean = False

        ''' <summary>
        ''' indicate the id need padding or not
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RequrePadding() As Boolean
            Get
                Return m_RequirePadding
            End Get
            Set(ByVal value As Boolean)
                m_RequirePadding = value
            End Set
        End Property

        Private m_PaddingData As String = "FF"
        ''' <summary>
        ''' the padding data
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaddingData() As String
            Get
                Return m_PaddingData
            End Get
            Set(ByVal value As String)
                m_PaddingData = value
            End Set
        End Property

        Private m_HasConvertCardMethod As Boolean = False
        Private m_HasIsMatchMethod As Boolean = False

        ''' <summary>
        ''' Convert card id to standard format
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public MustOverride Function ConvertCardID(ByVal source As String) As String

        ''' <summary>
        ''' Every implementation shown returns False when either id is Nothing.
        ''' </summary>
        Public MustOverride Function IsMatch(ByVal cardId1 As String, ByVal cardId2 As String) As Boolean

    End Class
End Namespace
