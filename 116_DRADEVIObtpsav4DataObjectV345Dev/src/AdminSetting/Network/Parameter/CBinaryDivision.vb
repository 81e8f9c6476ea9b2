' Holds a binary division setting: an enable text and a division size in bytes, kept as text.
' DispDivisionSize converts between the stored byte count and a display value in units of 100
' bytes. Setting the display value multiplies by 100, and reading it divides by 100. IsEnable is a
' Boolean view of the enable text, and both IsEnable and the display value are excluded from XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType("BinaryDivision")> _
    Public Class CBinaryDivision

        ''' <summary>
        ''' 分割するbyteの最小値
        ''' </summary>
        Private Const DIVISIONSIZE_MIN As Double = 100.0

        ''' <summary>
        ''' 有効／無効
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        Private myEnable As String = "False"

        ''' <summary>
        ''' 分割するbyteサイズ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DivisionSize() As String
            Set(ByVal Value As String)
                myDivisionSize = Value
            End Set
            Get
                Return myDivisionSize
            End Get
        End Property
        ''' <summary>
        ''' Starts empty, which the display getter treats as non-numeric and shows as 1.
        ''' </summary>
        Private myDivisionSize As String = ""

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBinaryDivision
            Dim objNew As CBinaryDivision = New CBinaryDivision
            With objNew
                .Enable = Me.Enable
                .DivisionSize = Me.DivisionSize
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CBinaryDivision) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.DivisionSize.Equals(.DivisionSize) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' XML読み書き用 有効／無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' Stores "True" or "False" through conversion. Reading needs Enable to hold text
                ' that converts to a Boolean.
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>
        ''' 表示より出力される分割サイズ
        ''' </summary>
        ''' <value></value>
        ''' <returns>表示用分割サイズ</returns>
        ''' <remarks>表示上は100単位になる</remarks>
        <XmlIgnore()> _
        Public Property DispDivisionSize() As String
            Set(ByVal value As String)
                ' IsNumeric chooses the path: "12" is scaled, while "" or "1a" takes the unscaled
                ' branch.
                If Not IsNumeric(value) Then
                    Me.myDivisionSize = value '数値指定でない時、読取時のエラーを表示するため、設定値(value)をそのままデータオブジェクトに渡してチェックする
                Else
                    ' A numeric display value is converted to Integer first and then scaled. "3"
                    ' becomes "300", and "2.5" becomes "200" because Visual Basic rounds halves to
                    ' even.
                    Me.myDivisionSize = CStr(CType(value, Integer) * 100)
                End If
            End Set
            Get
                ' Empty, non-numeric or below-100 sizes, such as "" or "50", all display as "1".
                If Not IsNumeric(Me.myDivisionSize) OrElse CType(Me.myDivisionSize, Double) < DIVISIONSIZE_MIN Then
                    Return CStr(1)
                End If
                ' CInt rounds halves to even. "700" gives "7", "250" gives "2", "350" gives "4"
                ' and "1234" gives "12".
                Return CStr(CInt(CType(Me.myDivisionSize, Double) / DIVISIONSIZE_MIN))
            End Get
        End Property

    End Class
End Namespace
