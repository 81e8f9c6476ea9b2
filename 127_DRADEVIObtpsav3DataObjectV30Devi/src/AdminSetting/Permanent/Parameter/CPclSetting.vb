' Holds a group of page-description settings: five strings plus a nested CPclFont. Copy is deep
' for the font, because it calls CPclFont.Copy instead of sharing the reference. Equals compares
' the strings ordinally and hands the font to CPclFont's own typed Equals, so the comparison is by
' value all the way down. Both methods assume Font is never Nothing.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPclSetting
        Private myLinePerPage As String = ""
        Private myWideA4 As String = ""
        ''' <summary>
        ''' Font is created when the object is built, so it is not Nothing on a new instance. Copy
        ''' and Equals dereference it without a check, so assigning Nothing to Font makes both of
        ''' them throw NullReferenceException.
        ''' </summary>
        Private myFont As New CPclFont
        Private myCrLfMapping As String = ""
        Private myFontSource As String = ""
        Private myPclErrorPrint As String = ""

        ''' <summary>
        ''' LinePerPage
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LinePerPage() As String
            Get
                Return Me.myLinePerPage
            End Get
            Set(ByVal Value As String)
                Me.myLinePerPage = Value
            End Set
        End Property

        ''' <summary>
        ''' WideA4
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WideA4() As String
            Get
                Return Me.myWideA4
            End Get
            Set(ByVal Value As String)
                Me.myWideA4 = Value
            End Set
        End Property

        ''' <summary>
        ''' Font
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Font() As CPclFont
            Get
                ' This returns the live nested object, not a copy. Changing its properties through
                ' this getter changes this setting directly.
                Return Me.myFont
            End Get
            Set(ByVal Value As CPclFont)
                ' The reference passed in is stored as is. Two settings given the same CPclFont
                ' share it until one of them is assigned a new font.
                Me.myFont = Value
            End Set
        End Property

        ''' <summary>
        ''' CrLfMapping
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CrLfMapping() As String
            Get
                Return Me.myCrLfMapping
            End Get
            Set(ByVal Value As String)
                Me.myCrLfMapping = Value
            End Set
        End Property

        ''' <summary>
        ''' FontSource
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FontSource() As String
            Get
                Return Me.myFontSource
            End Get
            Set(ByVal Value As String)
                Me.myFontSource = Value
            End Set
        End Property

        ''' <summary>
        ''' PclErrorPrint
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PclErrorPrint() As String
            Get
                Return Me.myPclErrorPrint
            End Get
            Set(ByVal Value As String)
                Me.myPclErrorPrint = Value
            End Set
        End Property

        ''' <summary>Copy用コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPclSetting
            Dim tmpInfo As New CPclSetting
            With tmpInfo
                .LinePerPage = Me.LinePerPage
                .WideA4 = Me.WideA4
                ' Font.Copy gives the new setting its own CPclFont. Later edits to the copy's font
                ' leave the original's font unchanged.
                .Font = Me.Font.Copy()
                .CrLfMapping = Me.CrLfMapping
                .FontSource = Me.FontSource
                .PclErrorPrint = Me.PclErrorPrint
            End With
            Return tmpInfo
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPclSetting) As Boolean
            With objInfo
                If Me.LinePerPage.Equals(.LinePerPage) = False Then Return False
                If Me.WideA4.Equals(.WideA4) = False Then Return False
                ' This call binds to the CPclFont overload of Equals, because .Font is typed as
                ' CPclFont. The font is therefore compared property by property, not by reference.
                If Me.Font.Equals(.Font) = False Then Return False
                If Me.CrLfMapping.Equals(.CrLfMapping) = False Then Return False
                If Me.FontSource.Equals(.FontSource) = False Then Return False
                If Me.PclErrorPrint.Equals(.PclErrorPrint) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
