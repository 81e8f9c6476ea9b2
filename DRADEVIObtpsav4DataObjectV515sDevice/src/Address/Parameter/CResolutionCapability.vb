' Records which of five scan resolutions are available, as the strings "True" or "False" under the
' XML type name ResolutionCapability. Each flag has a string property that XmlSerializer writes
' and an XmlIgnore'd Boolean Is property over the same backing field, so both views always agree.
' The constructor and SetDefault enable 200x100 and 200x200 and disable 300x300, 400x400 and
' 600x600. Copy clones the five strings, and Equals compares them ignoring letter case.
#Region " Option, Import "

Option Explicit On
Option Strict On

#End Region

Namespace Address.Parameter
''' <summary>
''' Sets the serialized type name; the Is properties below carry XmlIgnore, so only the string
''' properties reach the XML.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="ResolutionCapability")> _
Public Class CResolutionCapability

#Region "定数"

#End Region

#Region "メンバー変数"

    ''' <summary>
    ''' Each backing field is shared by a string property and its Is counterpart, and must hold text
    ''' CBool can read.
    ''' </summary>
    Private myResol200_100 As String
    Private myResol200_200 As String
    Private myResol300_300 As String
    Private myResol400_400 As String
    Private myResol600_600 As String

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' Stores whatever text is assigned; a value CBool cannot parse fails only later, when
    ''' IsResol200_100 is read.
    ''' </summary>
    Public Property Resol200_100() As String
        Get
            Return Me.myResol200_100
        End Get
        Set(ByVal Value As String)
            Me.myResol200_100 = Value
        End Set
    End Property

    Public Property Resol200_200() As String
        Get
            Return Me.myResol200_200
        End Get
        Set(ByVal Value As String)
            Me.myResol200_200 = Value
        End Set
    End Property

    Public Property Resol300_300() As String
        Get
            Return Me.myResol300_300
        End Get
        Set(ByVal Value As String)
            Me.myResol300_300 = Value
        End Set
    End Property

    Public Property Resol400_400() As String
        Get
            Return Me.myResol400_400
        End Get
        Set(ByVal Value As String)
            Me.myResol400_400 = Value
        End Set
    End Property

    Public Property Resol600_600() As String
        Get
            Return Me.myResol600_600
        End Get
        Set(ByVal Value As String)
            Me.myResol600_600 = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

    Public Sub New()
        ' CStr(True) gives "True", so a new object's XML reads True, True, False, False, False.
        Me.myResol200_100 = CStr(True)
        Me.myResol200_200 = CStr(True)
        Me.myResol300_300 = CStr(False)
        Me.myResol400_400 = CStr(False)
        Me.myResol600_600 = CStr(False)
    End Sub

#End Region

#Region "メソッド"

    ''' <summary>
    ''' オブジェクトのコピーを作成します。
    ''' </summary>
    ''' <returns></returns>
    Public Function Copy() As CResolutionCapability
        ' Every field is overwritten after New, so the constructor's defaults do not leak into the
        ' copy.
        Dim retInfo As New CResolutionCapability

        With retInfo
            .Resol200_100 = Me.Resol200_100
            .Resol200_200 = Me.Resol200_200
            .Resol300_300 = Me.Resol300_300
            .Resol400_400 = Me.Resol400_400
            .Resol600_600 = Me.Resol600_600
        End With

        Return retInfo

    End Function

    ''' <summary>
    ''' オブジェクトの内容を比較します。
    ''' </summary>
    ''' <param name="objInfo">比較対象となるオブジェクト</param>
    Public Overloads Function Equals(ByVal objInfo As CResolutionCapability) As Boolean
        ' objInfo and all ten fields must be non-Nothing because ToUpper is called on each; "true"
        ' and "TRUE" therefore compare equal.
        With objInfo
            '単体プロパティの比較
            If Not Me.Resol200_100.ToUpper.Equals(.Resol200_100.ToUpper) Then Return False
            If Not Me.Resol200_200.ToUpper.Equals(.Resol200_200.ToUpper) Then Return False
            If Not Me.Resol300_300.ToUpper.Equals(.Resol300_300.ToUpper) Then Return False
            If Not Me.Resol400_400.ToUpper.Equals(.Resol400_400.ToUpper) Then Return False
            If Not Me.Resol600_600.ToUpper.Equals(.Resol600_600.ToUpper) Then Return False

        End With

        ' Reached only when all five flags match after upper-casing.
        Return True

    End Function

    ''' <summary>
    ''' デフォルト値を設定します。
    ''' </summary>
    Public Sub SetDefault()
        ' Same pattern as the constructor, so a reset object compares equal to a new one.
        Me.myResol200_100 = CStr(True)
        Me.myResol200_200 = CStr(True)
        Me.myResol300_300 = CStr(False)
        Me.myResol400_400 = CStr(False)
        Me.myResol600_600 = CStr(False)
    End Sub

#End Region

#Region "非表示"

    ''' <summary>
    ''' Boolに変換したプロパティ
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsResol200_100() As Boolean
        Get
            ' CBool reads "True" or "False" in any letter case and also numeric text ("0" gives
            ' False, other numbers True); other text raises InvalidCastException.
            Return CBool(Me.myResol200_100)
        End Get
        Set(ByVal Value As Boolean)
            ' Writes "True" or "False" back, which normalizes earlier text such as "1" or "true".
            Me.myResol200_100 = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolに変換したプロパティ
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsResol200_200() As Boolean
        Get
            ' Same conversion as IsResol200_100, over the 200x200 field.
            Return CBool(Me.myResol200_200)
        End Get
        Set(ByVal Value As Boolean)
            Me.myResol200_200 = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolに変換したプロパティ
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsResol300_300() As Boolean
        Get
            ' Same conversion, over the 300x300 field.
            Return CBool(Me.myResol300_300)
        End Get
        Set(ByVal Value As Boolean)
            Me.myResol300_300 = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolに変換したプロパティ
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsResol400_400() As Boolean
        Get
            ' Same conversion, over the 400x400 field.
            Return CBool(Me.myResol400_400)
        End Get
        Set(ByVal Value As Boolean)
            Me.myResol400_400 = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolに変換したプロパティ
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsResol600_600() As Boolean
        Get
            ' Same conversion, over the 600x600 field.
            Return CBool(Me.myResol600_600)
        End Get
        Set(ByVal Value As Boolean)
            Me.myResol600_600 = CStr(Value)
        End Set
    End Property

#End Region

End Class
End Namespace
