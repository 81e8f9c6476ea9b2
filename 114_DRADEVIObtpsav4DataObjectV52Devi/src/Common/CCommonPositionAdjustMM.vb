' Holds a millimetre position adjustment as four strings, an adjust setting and a value for each
' of the horizontal and vertical axes, in the order the commented schema lists them. Copy
' duplicates all four and Equals compares them in that same order, with no parsing or range check
' of the values at any point, so whatever text a caller stores is kept, copied and compared as
' given.
Namespace Common
    Public Class CCommonPositionAdjustMM '<<共通>>(#26)

        '<xsd:element name="PositionAdjustMM">       '位置調整(mm)
        '            <xsd:complexType>
        '                <xsd:sequence>
        Private myHorizontalAdjust As String               '<xsd:element name="HorizontalAdjust"       type="xsd:string"/>
        Private myHorizontalValue As String                     '<xsd:element name="HorizontalValue"       type="xsd:string"/>
        Private myVerticalAdjust As String               '<xsd:element name="verticalAdjust"         type="xsd:string"/>
        Private myVerticalValue As String                    '<xsd:element name="VerticalValue"         type="xsd:string"/>
        '                </xsd:sequence>
        '            </xsd:complexType>
        '        </xsd:element>

        '**************************************************
        ' Version
        '**************************************************
        Public Property HorizontalAdjust() As String
            Get
                ' Getters and setters pass the text through unchanged, so a value outside any
                ' expected range is stored as given.
                Return myHorizontalAdjust
            End Get
            Set(ByVal Value As String)
                myHorizontalAdjust = Value
            End Set
        End Property

        Public Property HorizontalValue() As String
            Get
                Return myHorizontalValue
            End Get
            Set(ByVal Value As String)
                myHorizontalValue = Value
            End Set
        End Property

        Public Property VerticalAdjust() As String
            Get
                Return myVerticalAdjust
            End Get
            Set(ByVal Value As String)
                myVerticalAdjust = Value
            End Set
        End Property

        Public Property VerticalValue() As String
            Get
                Return myVerticalValue
            End Get
            Set(ByVal Value As String)
                myVerticalValue = Value
            End Set
        End Property

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Sub New()
            ' All four start empty, so a new instance can be copied and compared without meeting
            ' Nothing.
            myHorizontalAdjust = ""
            myHorizontalValue = ""
            myVerticalAdjust = ""
            myVerticalValue = ""
        End Sub

        '**************************************************
        '   機能　：オブジェクトコピー
        '**************************************************
        Public Function Copy() As CCommonPositionAdjustMM
            ' Copying the four string references produces an independent object because strings
            ' cannot be changed in place.
            Dim instance As New CCommonPositionAdjustMM
            With instance
                .HorizontalAdjust = HorizontalAdjust
                .HorizontalValue = HorizontalValue
                .VerticalAdjust = VerticalAdjust
                .VerticalValue = VerticalValue
            End With
            Copy = instance
        End Function

        '**************************************************
        '  機能　：オブジェクト内容比較
        ' 変数説明
        '   objInfo：比較対象オブジェクト
        '**************************************************
        Public Function Equals(ByVal objInfo As CCommonPositionAdjustMM) As Boolean
            With objInfo
                ' Checks run HorizontalAdjust, HorizontalValue, VerticalAdjust, VerticalValue, and
                ' the first difference returns False; the comparison is textual and
                ' case-sensitive, so HorizontalValue "1.5" against "1.50" fails although the
                ' numbers match.
                If Me.HorizontalAdjust.Equals(.HorizontalAdjust) = False Then
                    Return False
                ElseIf Me.HorizontalValue.Equals(.HorizontalValue) = False Then
                    Return False
                ElseIf Me.VerticalAdjust.Equals(.VerticalAdjust) = False Then
                    Return False
                ElseIf Me.VerticalValue.Equals(.VerticalValue) = False Then
                    Return False
                End If
            End With
            ' Reached only when all four strings are equal.
            Return True
        End Function

    End Class
End Namespace
