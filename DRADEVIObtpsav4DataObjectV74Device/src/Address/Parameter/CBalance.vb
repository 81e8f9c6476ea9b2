Option Strict On
Option Explicit On
Option Infer Off

Namespace Address.Parameter
    ''' <summary>
    ''' アドレス帳情報用の情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CBalance

#Region "Balance Prop"

        ''' <summary>
        ''' Colour balance levels are held as text, each defaulting to "0"; no range is enforced in
        ''' this class.
        ''' </summary>
        Private myYellow As String
        ''' <summary>
        ''' Set or Get value of balance of Yellow level
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Yellow() As String
            Get
                Return myYellow
            End Get
            Set(ByVal value As String)
                myYellow = value
            End Set
        End Property

        Private myMagenta As String
        ''' <summary>
        ''' Set or Get value of balance of Magenta level
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Magenta() As String
            Get
                Return myMagenta
            End Get
            Set(ByVal value As String)
                myMagenta = value
            End Set
        End Property

        Private myCyan As String
        ''' <summary>
        ''' Set or Get value of balance of Cyan level
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Cyan() As String
            Get
                Return myCyan
            End Get
            Set(ByVal value As String)
                myCyan = value
            End Set
        End Property

        Private myBlack As String
        ''' <summary>
        ''' Set or Get value of balance of Black leve
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Black() As String
            Get
                Return myBlack
            End Get
            Set(ByVal value As String)
                myBlack = value
            End Set
        End Property
#End Region

        ''' <summary>
        '''  Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Keep these in step with SetDefault so a new object and a reset one compare equal.
            myYellow = "0"
            myMagenta = "0"
            myCyan = "0"
            myBlack = "0"
        End Sub

        ''' <summary>
        ''' Make a copy of this instance.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBalance
            Dim obj As New CBalance
            With obj
                .Yellow = Yellow
                .Magenta = Magenta
                .Cyan = Cyan
                .Black = Black
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Return whether specified object is same as this instance 
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBalance) As Boolean
            ' Plain ordinal string comparison: "0" and "00" are unequal even though both read as
            ' zero. objInfo and all four levels must be non-null.
            With objInfo
                If Not (Yellow.Equals(.Yellow)) Then Return False
                If Not (Magenta.Equals(.Magenta)) Then Return False
                If Not (Cyan.Equals(.Cyan)) Then Return False
                If Not (Black.Equals(.Black)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Resets in place to the constructor's values.
        ''' </summary>
        Public Sub SetDefault()
            myYellow = "0"
            myMagenta = "0"
            myCyan = "0"
            myBlack = "0"
        End Sub
    End Class
End Namespace
