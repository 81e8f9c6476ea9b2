' Holds three fax original-width capability flags as the strings "True" or "False", so
' XmlSerializer writes them as text under the XML type name PaperCapability. The XmlIgnore'd
' IsFaxOriginalWidth1-3 properties give callers a Boolean view over the same fields. The
' constructor and SetDefault load the same pattern: width 1 on, widths 2 and 3 off. Copy clones
' all three strings, and Equals compares them without regard to letter case. Each flag has one
' backing field that both views read and write, so a value set through either view is seen at once
' by the other and by serialization.
#Region " Option, Import "

Option Explicit On
Option Strict On

#End Region

Namespace Address.Parameter
''' <summary>
''' CPaperCapability クラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="PaperCapability")> _
Public Class CPaperCapability

#Region "定数"

#End Region

#Region "メンバー変数"

    ''' <summary>
    ''' Backing field shared by FaxOriginalWidth1 and IsFaxOriginalWidth1; it must hold text CBool
    ''' can parse, such as "True" or "False", for the Boolean view to work.
    ''' </summary>
    Private myFaxOriginalWidth1 As String
    Private myFaxOriginalWidth2 As String
    Private myFaxOriginalWidth3 As String

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 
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
    ''' 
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
    ''' 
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

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' CStr(True) yields "True" and CStr(False) yields "False", so a new object serializes as
        ' True, False, False with no further setup.
        Me.myFaxOriginalWidth1 = CStr(True)
        Me.myFaxOriginalWidth2 = CStr(False)
        Me.myFaxOriginalWidth3 = CStr(False)
    End Sub

#End Region

#Region "メソッド"

    ''' <summary>
    ''' オブジェクトのコピーを作成します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CPaperCapability
        ' New runs the constructor defaults first, but every field is overwritten below, so the
        ' result does not depend on them; strings are immutable, so sharing them with the original
        ' gives an independent copy.
        Dim retInfo As New CPaperCapability

        With retInfo
            .FaxOriginalWidth1 = Me.FaxOriginalWidth1
            .FaxOriginalWidth2 = Me.FaxOriginalWidth2
            .FaxOriginalWidth3 = Me.FaxOriginalWidth3
        End With

        Return retInfo

    End Function

    ''' <summary>
    ''' オブジェクトの内容を比較します。
    ''' </summary>
    ''' <param name="objInfo">比較対象となるオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CPaperCapability) As Boolean
        ' objInfo must not be Nothing, and neither object may hold Nothing in a width field, since
        ' ToUpper is called on each; upper-casing makes "true" and "TRUE" compare equal to "True".
        With objInfo
            '単体プロパティの比較
            If Not Me.FaxOriginalWidth1.ToUpper.Equals(.FaxOriginalWidth1.ToUpper) Then Return False
            If Not Me.FaxOriginalWidth2.ToUpper.Equals(.FaxOriginalWidth2.ToUpper) Then Return False
            If Not Me.FaxOriginalWidth3.ToUpper.Equals(.FaxOriginalWidth3.ToUpper) Then Return False

        End With

        ' Reached only when all three flags match after upper-casing, e.g. "True", "false",
        ' "False" against "TRUE", "False", "FALSE".
        Return True

    End Function

    ''' <summary>
    ''' デフォルト値を設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetDefault()
        ' Loads the same values the constructor uses, so a reset object compares equal to a
        ' freshly built one.
        Me.myFaxOriginalWidth1 = CStr(True)
        Me.myFaxOriginalWidth2 = CStr(False)
        Me.myFaxOriginalWidth3 = CStr(False)
    End Sub

#End Region

#Region "非表示"

    ''' <summary>
    ''' Boolに変換したプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsFaxOriginalWidth1() As Boolean
        Get
            ' CBool reads "True" or "False" in any letter case and also numeric text ("0" gives
            ' False, any other number True); other text, including an empty string, raises
            ' InvalidCastException.
            Return CBool(Me.myFaxOriginalWidth1)
        End Get
        Set(ByVal Value As Boolean)
            ' Stores CStr's spelling "True" or "False", so text such as "1" or "true" set earlier
            ' through the string property is normalized.
            Me.myFaxOriginalWidth1 = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolに変換したプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsFaxOriginalWidth2() As Boolean
        Get
            ' Same parsing rule as IsFaxOriginalWidth1, applied to the second width flag.
            Return CBool(Me.myFaxOriginalWidth2)
        End Get
        Set(ByVal Value As Boolean)
            Me.myFaxOriginalWidth2 = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolに変換したプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsFaxOriginalWidth3() As Boolean
        Get
            ' Same parsing rule, applied to the third width flag; the setter below also stores
            ' CStr's spelling.
            Return CBool(Me.myFaxOriginalWidth3)
        End Get
        Set(ByVal Value As Boolean)
            Me.myFaxOriginalWidth3 = CStr(Value)
        End Set
    End Property

#End Region

End Class
End Namespace
