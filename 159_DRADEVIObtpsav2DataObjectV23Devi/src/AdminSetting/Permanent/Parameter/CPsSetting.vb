' Holds five print-related string settings, all starting as empty strings. Copy and Equals each
' handle all five explicitly, so any added setting must be added to both to be copied and
' compared. Equals checks the settings in declaration order and returns False at the first
' mismatch.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' The XmlType namespace sets the XML namespace this type is written under. Its public
    ''' read/write properties become its serialized elements.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPsSetting
        ''' <summary>
        ''' Each backing field starts as "" rather than Nothing. Equals calls String.Equals on these
        ''' values, so a Nothing here raises NullReferenceException.
        ''' </summary>
        Private myColorPrint As String = ""
        Private myPageOrder As String = ""
        Private myPsErrorPrint As String = ""
        Private myPrintCoverPage As String = ""
        Private myCourierSubstitution As String = ""

        ''' <summary>
        ''' ColorPrint
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorPrint() As String
            Get
                Return Me.myColorPrint
            End Get
            Set(ByVal Value As String)
                ' The setter stores the text unchecked, so any string, including Nothing, is
                ' accepted.
                Me.myColorPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' PageOrder
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PageOrder() As String
            Get
                Return Me.myPageOrder
            End Get
            Set(ByVal Value As String)
                Me.myPageOrder = Value
            End Set
        End Property

        ''' <summary>
        ''' PsErrorPrint
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PsErrorPrint() As String
            Get
                Return Me.myPsErrorPrint
            End Get
            Set(ByVal Value As String)
                Me.myPsErrorPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' PrintCoverPage
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintCoverPage() As String
            Get
                Return Me.myPrintCoverPage
            End Get
            Set(ByVal Value As String)
                Me.myPrintCoverPage = Value
            End Set
        End Property

        ''' <summary>
        ''' CourierSubstitution
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CourierSubstitution() As String
            Get
                Return Me.myCourierSubstitution
            End Get
            Set(ByVal Value As String)
                Me.myCourierSubstitution = Value
            End Set
        End Property

        ''' <summary>Copy用コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPsSetting
            ' Builds the new instance through the parameterless constructor, then assigns each
            ' property. Strings are immutable, so later reassignments on the source do not reach
            ' the copy.
            Dim tmpInfo As New CPsSetting
            With tmpInfo
                .ColorPrint = Me.ColorPrint
                .PageOrder = Me.PageOrder
                .PsErrorPrint = Me.PsErrorPrint
                .PrintCoverPage = Me.PrintCoverPage
                .CourierSubstitution = Me.CourierSubstitution
            End With
            Return tmpInfo
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPsSetting) As Boolean
            ' objInfo must not be Nothing. With evaluates it once, and each .Member reads from
            ' that one reference.
            With objInfo
                ' The comparison is ordinal and case-sensitive, so "True" and "true" are different
                ' values here.
                If Me.ColorPrint.Equals(.ColorPrint) = False Then Return False
                If Me.PageOrder.Equals(.PageOrder) = False Then Return False
                If Me.PsErrorPrint.Equals(.PsErrorPrint) = False Then Return False
                If Me.PrintCoverPage.Equals(.PrintCoverPage) = False Then Return False
                ' This line is reached only when the four earlier settings all matched. A mismatch
                ' in any one of the five makes Equals return False.
                If Me.CourierSubstitution.Equals(.CourierSubstitution) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
