' Records which search pattern is chosen for copying and which for scanning, as two strings that
' start at "Basic". The public constants name Full, Standard, Basic and Custom1 to Custom3, but
' the setters accept any string, so values are not limited to those names. Copy duplicates both
' choices, and Equals compares them case-sensitively.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    ''' <summary>
    ''' PatternSettingを定義するクラスです
    ''' パスワード検索文字列パターン
    ''' </summary>
    Public Class CPatternSettingSelect

#Region " 定数 "

        ''' <summary>
        ''' 選択パターン(Full).
        ''' </summary>
        Public Const Select_Full As String = "Full"

        ''' <summary>
        ''' 選択パターン(Standard).
        ''' </summary>
        Public Const Select_Standard As String = "Standard"

        ''' <summary>
        ''' 選択パターン(Basic).
        ''' </summary>
        Public Const Select_Basic As String = "Basic"

        ''' <summary>
        ''' 選択パターン(Custom1).
        ''' </summary>
        Public Const Select_Custom1 As String = "Custom1"

        ''' <summary>
        ''' 選択パターン(Custom2).
        ''' </summary>
        Public Const Select_Custom2 As String = "Custom2"

        ''' <summary>
        ''' 選択パターン(Custom3).
        ''' </summary>
        Public Const Select_Custom3 As String = "Custom3"

#End Region

#Region " プロパティ "

        ''' <summary>
        ''' 選択パターン(コピー用).
        ''' </summary>
        Private myCopy As String = Select_Basic
        ''' <summary>
        ''' 選択パターン(コピー用)プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        <XmlElement(ElementName:="Copy")> _
        Public Property ForCopy() As String
            Get
                ' The property cannot be named Copy because the Copy method already uses that
                ' name, so the XmlElement attribute restores the element name "Copy" in serialized
                ' output.
                Return myCopy
            End Get
            Set(ByVal Value As String)
                myCopy = Value
            End Set
        End Property


        ''' <summary>
        ''' 選択パターン(スキャン用).
        ''' </summary>
        Private myScan As String = Select_Basic
        ''' <summary>
        ''' 選択パターン(スキャン用)プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Scan() As String
            Get
                ' Scan has no XmlElement attribute, so it serializes under its own property name.
                Return myScan
            End Get
            Set(ByVal Value As String)
                myScan = Value
            End Set
        End Property

#End Region

        Public Function Copy() As CPatternSettingSelect

            Dim CloneObj As New CPatternSettingSelect

            ' Both values are strings, so copying the references fully separates the clone.
            CloneObj.ForCopy = Me.ForCopy
            CloneObj.Scan = Me.Scan

            Return CloneObj

        End Function

        Public Overloads Function Equals(ByVal objInfo As CPatternSettingSelect) As Boolean

            With objInfo
                ' A choice of "basic" in one object and "Basic" in the other counts as different;
                ' the argument must not be Nothing.
                If Not ForCopy.Equals(.ForCopy) Then Return False
                If Not Scan.Equals(.Scan) Then Return False
            End With
            Return True

        End Function

    End Class

End Namespace
