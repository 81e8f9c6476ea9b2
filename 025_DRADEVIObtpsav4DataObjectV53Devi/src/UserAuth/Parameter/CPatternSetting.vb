' Holds a search-string pattern as three strings, Group1 to Group3, each written to an XML element
' of the same name. Copy fills a new instance with the three values. Equals compares them in order
' with one-line early returns. CPatternList calls both on each of its entries.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    ''' <summary>
    ''' PatternSettingを定義するクラスです
    ''' パスワード検索文字列パターン
    ''' </summary>
    Public Class CPatternSetting

        ''' <summary>
        ''' 検索文字列の設定値1
        ''' </summary>
        Private myGroup1 As String = ""

        ''' <summary>
        ''' 検索文字列の設定値1
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        <XmlElement(ElementName:="Group1")> _
        Public Property Group1() As String
            Get
                ' XmlElement fixes the element name to "Group1", so renaming the property would
                ' not change the XML produced; the same holds for Group2 and Group3.
                Return myGroup1
            End Get
            Set(ByVal Value As String)
                myGroup1 = Value
            End Set
        End Property


        ''' <summary>
        ''' 検索文字列の設定値2
        ''' </summary>
        Private myGroup2 As String = ""
        ''' <summary>
        ''' 検索文字列の設定値2
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        <XmlElement(ElementName:="Group2")> _
        Public Property Group2() As String
            Get
                Return myGroup2
            End Get
            Set(ByVal Value As String)
                myGroup2 = Value
            End Set
        End Property


        ''' <summary>
        ''' 検索文字列の設定値3
        ''' </summary>
        Private myGroup3 As String = ""
        ''' <summary>
        ''' 検索文字列の設定値3
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        <XmlElement(ElementName:="Group3")> _
        Public Property Group3() As String
            Get
                Return myGroup3
            End Get
            Set(ByVal Value As String)
                myGroup3 = Value
            End Set
        End Property

        Public Function Copy() As CPatternSetting

            Dim CloneObj As New CPatternSetting

            ' All three groups are plain strings, so these assignments are enough for an
            ' independent copy.
            CloneObj.Group1 = Me.Group1
            CloneObj.Group2 = Me.Group2
            CloneObj.Group3 = Me.Group3

            Return CloneObj

        End Function

        Public Overloads Function Equals(ByVal objInfo As CPatternSetting) As Boolean

            With objInfo
                ' The comparison is ordinal and case-sensitive, so a Group1 of "ABC" against "abc"
                ' returns False here and Group2 and Group3 are never examined. The argument must
                ' not be Nothing.
                If Not Group1.Equals(.Group1) Then Return False
                If Not Group2.Equals(.Group2) Then Return False
                If Not Group3.Equals(.Group3) Then Return False
            End With
            Return True

        End Function

    End Class

End Namespace
