' Holds colour settings as strings: the auto colour state, the colour mode, the colour used in
' two-colour mode, the gloss mode and a text level. Alongside them are a mono-colour and a
' base-colour child object, and XmlSerializer writes everything under the Address.Parameter
' namespace. The auto and gloss states are text flags that IsAutoInfo and IsGlossMode expose as
' Booleans, and those two properties are excluded from the XML. New builds both children, Copy
' copies them with their own Copy, Equals defers to their Equals, and SetDefault resets them in
' place, so the defaults live partly here and partly in the child types.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' カラー情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CColorInfo

#Region "Fields"
        ''' <summary>オートカラーモニター</summary>
        Private myAutoInfo As String
        ''' <summary>カラーモード</summary>
        Private myMode As String
        ''' <summary>２色モード選択色</summary>
        Private myBiColor As String
        ''' <summary>グロスモード</summary>
        Private myGlossMode As String
        ''' <summary>文字無視レベル</summary>
        Private myTextLevel As String
        ''' <summary>モノカラー情報</summary>
        Private myMonoColor As CMonoColor
        ''' <summary>基本色情報</summary>
        Private myBaseColor As CBaseColor
#End Region

#Region "定数定義"
        ''' <summary>
        ''' Values for Mode. New and SetDefault start it at Color_FullColor, but the setter stores
        ''' whatever string it is given.
        ''' </summary>
        Public Const Color_FullColor As String = "FullColor"
        Public Const Color_Black As String = "Black"
        Public Const Color_Grayscale As String = "Grayscale"
#End Region

#Region "Property"
        ''' <summary>
        ''' オートカラーモニター プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement("Auto")> _
        Public Property AutoInfo() As String
            Get
                ' The XmlElement attribute serializes this value under the element name "Auto"
                ' instead of the property name, so XML read or written elsewhere must use that
                ' name.
                Return myAutoInfo
            End Get
            Set(ByVal Value As String)
                myAutoInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' カラーモード プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                myMode = Value
            End Set
        End Property

        ''' <summary>
        ''' ２色モード選択色 プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BiColor() As String
            Get
                Return myBiColor
            End Get
            Set(ByVal Value As String)
                myBiColor = Value
            End Set
        End Property

        ''' <summary>
        ''' グロスモード プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property GlossMode() As String
            Get
                Return myGlossMode
            End Get
            Set(ByVal Value As String)
                myGlossMode = Value
            End Set
        End Property

        ''' <summary>
        ''' 文字無視レベル プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TextLevel() As String
            Get
                Return myTextLevel
            End Get
            Set(ByVal Value As String)
                myTextLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' モノカラー情報 プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MonoColor() As CMonoColor
            Get
                Return myMonoColor
            End Get
            Set(ByVal Value As CMonoColor)
                myMonoColor = Value
            End Set
        End Property

        ''' <summary>
        ''' 基本色情報 プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BaseColor() As CBaseColor
            Get
                Return myBaseColor
            End Get
            Set(ByVal Value As CBaseColor)
                myBaseColor = Value
            End Set
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' True and False assigned to String fields become the texts "True" and "False", which
            ' IsAutoInfo and IsGlossMode convert back. SetDefault repeats these five values but
            ' resets the children instead of replacing them.
            myAutoInfo = True
            myMode = Color_FullColor
            myBiColor = "Red"
            myGlossMode = False
            myTextLevel = "0"

            myMonoColor = New CMonoColor
            myBaseColor = New CBaseColor
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns>複製されたCColorInfoオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CColorInfo
            ' New first creates fresh children, which the copies of this instance's children then
            ' replace, so the copy shares no child object with this one.
            Dim Ret As New CColorInfo()

            With Ret
                .AutoInfo = Me.AutoInfo
                .Mode = Me.Mode
                .BiColor = Me.BiColor
                .GlossMode = Me.GlossMode
                .TextLevel = Me.TextLevel
                .MonoColor = Me.MonoColor.Copy
                .BaseColor = Me.BaseColor.Copy
            End With

            Return Ret
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象のCColorInfoオブジェクト</param>
        ''' <returns>True：一致、False：不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CColorInfo) As Boolean
            With objInfo

                ' The auto and gloss flags are compared as Booleans, so "True", "true" and "1" all
                ' match. Mode, BiColor and TextLevel compare as ordinal, case-sensitive text, e.g.
                ' TextLevel "0" against "00" gives False. objInfo must not be Nothing.
                If Not Me.IsAutoInfo.Equals(.IsAutoInfo) Then
                    Return False
                End If

                If Not Me.Mode.Equals(.Mode) Then
                    Return False
                End If

                If Not Me.BiColor.Equals(.BiColor) Then
                    Return False
                End If

                If Not Me.IsGlossMode.Equals(.IsGlossMode) Then
                    Return False
                End If

                If Not Me.TextLevel.Equals(.TextLevel) Then
                    Return False
                End If

                ' The children are compared by their own Equals overloads, and the first mismatch
                ' anywhere returns False.
                If Not Me.MonoColor.Equals(.MonoColor) Then
                    Return False
                End If

                If Not Me.BaseColor.Equals(.BaseColor) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' デフォルト（初期化）
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myAutoInfo = True
            myMode = Color_FullColor
            myBiColor = "Red"
            myGlossMode = False
            myTextLevel = "0"

            ' Because the existing children are reset in place, code holding references to them
            ' sees the defaults too. Both children must be non-Nothing here.
            myMonoColor.SetDefault()
            myBaseColor.SetDefault()
        End Sub

        ''' <summary>
        ''' Boolean型 AutoInfo用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' VB conversion of the text accepts "True" or "False" in any case, or numeric text
                ' where non-zero is True; any other text throws InvalidCastException.
                Return CType(Me.myAutoInfo, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myAutoInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean型 GlossMode用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsGlossMode() As Boolean
            Get
                Return CType(Me.myGlossMode, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores "True" or "False" in the field, so the string that Equals and
                ' the XML use stays consistent with this property.
                Me.myGlossMode = Value
            End Set
        End Property
#End Region


    End Class
End Namespace
