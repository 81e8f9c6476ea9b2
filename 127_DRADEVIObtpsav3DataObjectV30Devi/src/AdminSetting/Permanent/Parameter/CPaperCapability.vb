' Holds three fax original-width flags as strings, with defaults of "True", "False" and "False".
' Each flag is exposed twice over a single backing field. The string property is the form
' XmlSerializer reads and writes. The IsFaxOriginalWidthN Boolean view is marked XmlIgnore and
' converts to and from that same field on every access. Copy and Equals work only on the string
' properties, so a value set through either view is copied and compared the same way.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' XmlType places the serialized type in this XML namespace. XML written under a different
    ''' namespace will not map back onto this class.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPaperCapability
        ''' <summary>
        ''' The defaults are chosen so that CBool in the Is properties can parse them. A stored
        ''' value that is neither a Boolean word nor numeric text, such as "yes", makes the matching
        ''' Is getter throw InvalidCastException.
        ''' </summary>
        Private myFaxOriginalWidth1 As String = "True"
        Private myFaxOriginalWidth2 As String = "False"
        Private myFaxOriginalWidth3 As String = "False"

        ''' <summary>
        ''' FaxOriginalWidth1
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxOriginalWidth1() As String
            Get
                Return Me.myFaxOriginalWidth1
            End Get
            Set(ByVal Value As String)
                Me.myFaxOriginalWidth1 = Value
            End Set
        End Property

        ''' <summary>
        ''' FaxOriginalWidth2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxOriginalWidth2() As String
            Get
                Return Me.myFaxOriginalWidth2
            End Get
            Set(ByVal Value As String)
                Me.myFaxOriginalWidth2 = Value
            End Set
        End Property

        ''' <summary>
        ''' FaxOriginalWidth3
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxOriginalWidth3() As String
            Get
                Return Me.myFaxOriginalWidth3
            End Get
            Set(ByVal Value As String)
                Me.myFaxOriginalWidth3 = Value
            End Set
        End Property

        ''' <summary>Copy用コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPaperCapability
            Dim tmpInfo As New CPaperCapability
            With tmpInfo
                ' Strings are immutable, so copying the three references leaves nothing mutable
                ' shared between the copy and the original.
                .FaxOriginalWidth1 = Me.FaxOriginalWidth1
                .FaxOriginalWidth2 = Me.FaxOriginalWidth2
                .FaxOriginalWidth3 = Me.FaxOriginalWidth3
            End With
            Return tmpInfo
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPaperCapability) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive. So "true" and "True" count as
                ' different here, even though IsFaxOriginalWidth1 returns True for both. A Nothing
                ' argument throws NullReferenceException at the first member access.
                If Me.FaxOriginalWidth1.Equals(.FaxOriginalWidth1) = False Then Return False
                If Me.FaxOriginalWidth2.Equals(.FaxOriginalWidth2) = False Then Return False
                If Me.FaxOriginalWidth3.Equals(.FaxOriginalWidth3) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>FaxOriginalWidth1</summary>
        ''' <value>[ Boolean ]</value>
        ''' <returns>[ Boolean ]</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth1() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and numeric text. For
                ' example "0" gives False and "2" gives True.
                Return CBool(Me.myFaxOriginalWidth1)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean yields "True" or "False". After a set through this view, the
                ' string property holds one of those two words, and it then compares equal to the
                ' defaults' spelling.
                Me.myFaxOriginalWidth1 = CStr(Value)
            End Set
        End Property

        ''' <summary>FaxOriginalWidth2</summary>
        ''' <value>[ Boolean ]</value>
        ''' <returns>[ Boolean ]</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth2() As Boolean
            Get
                Return CBool(Me.myFaxOriginalWidth2)
            End Get
            Set(ByVal Value As Boolean)
                Me.myFaxOriginalWidth2 = CStr(Value)
            End Set
        End Property

        ''' <summary>FaxOriginalWidth3</summary>
        ''' <value>[ Boolean ]</value>
        ''' <returns>[ Boolean ]</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxOriginalWidth3() As Boolean
            Get
                Return CBool(Me.myFaxOriginalWidth3)
            End Get
            Set(ByVal Value As Boolean)
                Me.myFaxOriginalWidth3 = CStr(Value)
            End Set
        End Property

    End Class

End Namespace
