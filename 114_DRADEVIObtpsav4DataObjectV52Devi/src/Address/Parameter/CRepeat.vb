' Holds five repeat settings as plain strings in the DataObjectV52.Device.Address.Parameter XML
' namespace: enable, full paper size, fixed repeat, width and space. All start empty. Copy clones
' them, and Equals compares them exactly in declaration order.
Namespace Address.Parameter
''' <summary>
''' Sets the XML namespace but no type name, so the type is written under its class name CRepeat.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV52.Device.Address.Parameter")> _
Public Class CRepeat

#Region "定数"


#End Region

#Region "メンバー変数"

    Private myEnable As String
    Private myFullPaperSize As String
    Private myFixedRepeat As String
    ''' <summary>
    ''' Width and space are text, not numbers, so "10" and "10.0" are different values for Equals.
    ''' </summary>
    Private myWidth As String
    Private mySpace As String

#End Region

#Region "プロパティ"

    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property

    Public Property FullPaperSize() As String
        Get
            Return Me.myFullPaperSize
        End Get
        Set(ByVal Value As String)
            Me.myFullPaperSize = Value
        End Set
    End Property

    Public Property FixedRepeat() As String
        Get
            Return Me.myFixedRepeat
        End Get
        Set(ByVal Value As String)
            Me.myFixedRepeat = Value
        End Set
    End Property

    Public Property Width() As String
        Get
            Return Me.myWidth
        End Get
        Set(ByVal Value As String)
            Me.myWidth = Value
        End Set
    End Property

    Public Property Space() As String
        Get
            Return Me.mySpace
        End Get
        Set(ByVal Value As String)
            Me.mySpace = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

    Public Sub New()
        ' Empty strings rather than Nothing, so Equals can call String.Equals on a new instance.
        Me.myEnable = ""
        Me.myFullPaperSize = ""
        Me.myFixedRepeat = ""
        Me.myWidth = ""
        Me.mySpace = ""
    End Sub

#End Region

#Region "メソッド"

    Public Function Copy() As CRepeat
        ' Strings are immutable, so copying the references yields an independent object.
        Dim retInfo As New CRepeat

        With retInfo
            .Enable = Me.Enable
            .FullPaperSize = Me.FullPaperSize
            .FixedRepeat = Me.FixedRepeat
            .Width = Me.Width
            .Space = Me.Space
        End With

        Return retInfo

    End Function

    Public Overloads Function Equals(ByVal objInfo As CRepeat) As Boolean
        ' objInfo must not be Nothing; the first mismatching field returns False, and the
        ' comparison is case-sensitive.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.FullPaperSize.Equals(.FullPaperSize) Then Return False
            If Not Me.FixedRepeat.Equals(.FixedRepeat) Then Return False
            If Not Me.Width.Equals(.Width) Then Return False
            If Not Me.Space.Equals(.Space) Then Return False
        End With

        Return True

    End Function

#End Region

#Region "非表示"

#End Region

End Class
End Namespace
