' Holds three on/off settings as "True"/"False" text. Each setting can be reached both through a
' serialized String property and through an XmlIgnore'd Boolean property over the same field. New
' sets the first to "True" and the other two to "False". Copy builds a fresh instance and
' overwrites those defaults, and Equals checks the three strings in order, stopping at the first
' difference. Because both views share one field, a change made through either one shows in the
' other and in the XML.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ' ************************************************************************************************
    ''' <summary>
    ''' 原稿幅設定(ネットワークFAX)
    ''' Version1.0.0.8 New function Added
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ' ************************************************************************************************
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPaperCapability

#Region " フィールド "

        ''' <summary>A4R</summary>
        Private myFaxOriginalWidth1 As String

        ''' <summary>A3</summary>
        Private myFaxOriginalWidth2 As String

        ''' <summary>B4</summary>
        Private myFaxOriginalWidth3 As String

#End Region

#Region " プロパティ "

        ''' <summary>
        ''' A4R にアクセスします。
        ''' </summary>
        Public Property FaxOriginalWidth1() As String
            Set(ByVal Value As String)
                Me.myFaxOriginalWidth1 = Value
            End Set
            Get
                Return Me.myFaxOriginalWidth1
            End Get
        End Property

        ''' <summary>
        ''' A3 にアクセスします。
        ''' </summary>
        Public Property FaxOriginalWidth2() As String
            Set(ByVal Value As String)
                Me.myFaxOriginalWidth2 = Value
            End Set
            Get
                Return Me.myFaxOriginalWidth2
            End Get
        End Property

        ''' <summary>
        ''' B4 にアクセスします。
        ''' </summary>
        Public Property FaxOriginalWidth3() As String
            Set(ByVal Value As String)
                Me.myFaxOriginalWidth3 = Value
            End Set
            Get
                Return Me.myFaxOriginalWidth3
            End Get
        End Property

        ''' <summary>
        ''' A4R にアクセスします.
        ''' </summary>
        <XmlIgnore()> Public Property IsFaxOriginalWidth1() As Boolean
            Set(ByVal Value As Boolean)
                ' Implicit Boolean-to-String conversion stores "True" or "False", the same
                ' spelling the constructor uses, so a value written here compares equal to a
                ' default.
                Me.myFaxOriginalWidth1 = Value
            End Set
            Get
                ' Reading converts the stored text back: "True", "false" or a number such as "1"
                ' yields a Boolean. Any other text, including text a caller put in through
                ' FaxOriginalWidth1, throws InvalidCastException.
                Return Me.myFaxOriginalWidth1
            End Get
        End Property

        ''' <summary>
        ''' A3 にアクセスします.
        ''' </summary>
        <XmlIgnore()> Public Property IsFaxOriginalWidth2() As Boolean
            Set(ByVal Value As Boolean)
                ' Same two conversions as IsFaxOriginalWidth1, applied to the second field.
                Me.myFaxOriginalWidth2 = Value
            End Set
            Get
                Return Me.myFaxOriginalWidth2
            End Get
        End Property

        ''' <summary>
        ''' B4 にアクセスします.
        ''' </summary>
        <XmlIgnore()> Public Property IsFaxOriginalWidth3() As Boolean
            Set(ByVal Value As Boolean)
                ' Same two conversions as IsFaxOriginalWidth1, applied to the third field.
                Me.myFaxOriginalWidth3 = Value
            End Set
            Get
                Return Me.myFaxOriginalWidth3
            End Get
        End Property
#End Region

#Region "コンストラクター"
        ' ********************************************************************************************
        ''' <summary>
        ''' プロパティの初期化
        ''' </summary>
        ' ********************************************************************************************
        Public Sub New()
            ' Only this flag starts on: a fresh instance reads IsFaxOriginalWidth1 as True and the
            ' other two as False.
            Me.myFaxOriginalWidth1 = "True"
            Me.myFaxOriginalWidth2 = "False"
            Me.myFaxOriginalWidth3 = "False"
        End Sub
#End Region

#Region "コピー関数"
        ' ********************************************************************************************
        ''' <summary>
        ''' この Object と同じ値を持つ新しい Object を作成します。
        ''' </summary>
        ''' <returns>このインスタンスのコピー</returns>
        ''' <remarks></remarks>
        ' ********************************************************************************************
        Public Function Copy() As CPaperCapability
            Dim objInfo As New CPaperCapability
            With objInfo
                ' Strings are immutable, so sharing the references leaves the copy unaffected by
                ' later assignments on this instance.
                .FaxOriginalWidth1 = Me.FaxOriginalWidth1
                .FaxOriginalWidth2 = Me.FaxOriginalWidth2
                .FaxOriginalWidth3 = Me.FaxOriginalWidth3
            End With
            Return objInfo
        End Function
#End Region

#Region "Equalsファンクション"
        ' ********************************************************************************************
        ''' <summary>
        ''' 値が等しいかどうかを判断します。
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>True:等しい、False:異なる</returns>
        ''' <remarks></remarks>
        ' ********************************************************************************************
        Public Function Equals(ByVal objInfo As CPaperCapability) As Boolean
            With objInfo
                ' Text comparison is ordinal and case-sensitive: "TRUE" on one side and "True" on
                ' the other count as different, although both Boolean views read True. objInfo
                ' must not be Nothing, and neither may any of this instance's three strings.
                If Not Me.FaxOriginalWidth1.Equals(.FaxOriginalWidth1) Then
                    Return False
                End If
                If Not Me.FaxOriginalWidth2.Equals(.FaxOriginalWidth2) Then
                    Return False
                End If
                If Not Me.FaxOriginalWidth3.Equals(.FaxOriginalWidth3) Then
                    Return False
                End If
            End With
            ' Reached only when all three strings matched exactly.
            Return True
        End Function
#End Region
    End Class
End Namespace
