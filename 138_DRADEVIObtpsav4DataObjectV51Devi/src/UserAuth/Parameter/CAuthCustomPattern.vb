' Stores whether a custom pattern is enabled and which pattern applies, both as strings, with
' defaults of Off and Basic. Copy and Equals work field by field, and Equals compares the strings
' case-sensitively. IsEnable gives a Boolean view of the enable string; a read can replace an
' empty value with Off, and a write stores the exact On or Off constant.
Namespace UserAuth.Parameter


    Public Class CAuthCustomPattern
        ' Enable 有効設定
        ' Off(無効), On(有効)
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const CustomPattern_Full As String = "Full"
        Public Const CustomPattern_Standard As String = "Standard"
        Public Const CustomPattern_Basic As String = "Basic"
        Public Const CustomPattern_Custom1 As String = "Custom1"
        Public Const CustomPattern_Custom2 As String = "Custom2"
        ''' <summary>
        ''' The six pattern names are only constants. CustomPattern is never checked against them,
        ''' so any string can be stored, copied and compared.
        ''' </summary>
        Public Const CustomPattern_Custom3 As String = "Custom3"
        ''' <summary>
        ''' Both fields are plain strings. The constructor sets them, so a new instance never holds
        ''' Nothing here.
        ''' </summary>
        Private myEnable As String
        Private myCustomPattern As String


        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Property CustomPattern() As String
            Get
                Return myCustomPattern
            End Get
            Set(ByVal value As String)
                myCustomPattern = value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ' 関数名 : CAuthCustomPattern
        ' 機能   : コンストラクタ
        ' 引数   : (I) なし
        '          (O) なし
        ' 戻り値 : 戻り値なし
        '--------------------------------------------------------------------------------
        Sub New()
            'ディフォルト値設定
            myEnable = COMMON_OFF
            ' Basic is the starting pattern, and the enable switch starts as Off.
            myCustomPattern = CustomPattern_Basic
        End Sub

        '--------------------------------------------------------------------------------
        ' 関数名 : Copy
        ' 機能   : オブジェクトのコピー
        ' 引数   : (I) Nothing - オブジェクト
        '        : (O) Nothing - なし
        ' 戻り値 : Nothing - CAuthCustomPatternオブジェクト
        '--------------------------------------------------------------------------------
        Function Copy() As CAuthCustomPattern
            ' The fields assigned below overwrite the Off and Basic defaults this instance starts
            ' with.
            Dim objInfo As New CAuthCustomPattern

            With objInfo
                .Enable = Me.Enable
                .CustomPattern = Me.CustomPattern
            End With

            Copy = objInfo

        End Function

        '--------------------------------------------------------------------------------
        ' 関数名 : Equals
        ' 機能   : オブジェクトの比較
        ' 引数   : (I) オブジェクト
        ' 戻り値 : (O) True-等しい
        '          (O) False-異なる
        '--------------------------------------------------------------------------------
        Function Equals(objInfo As CAuthCustomPattern) As Boolean
            ' Both fields are compared ordinally. A Nothing field on this side raises
            ' NullReferenceException, while a Nothing field on the other side gives False.
            With objInfo
                ' Enable 有効設定
                If Not Me.Enable.Equals(.Enable) Then Return False
                ' CustomPattern 有効設定
                If Not Me.CustomPattern.Equals(.CustomPattern) Then Return False
            End With
            Return True
        End Function

        ' Enable 有効設定
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' A Nothing or empty field is overwritten with Off when read, so reading this
                ' property can change the stored value, and Enable returns Off afterwards.
                If String.IsNullOrEmpty(myEnable) Then myEnable = COMMON_OFF
                ' The match is exact and case-sensitive, so only On gives True; on and ON read as
                ' disabled. CAuthAndPrintSetting, by contrast, ignores case.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the exact constants, which is the spelling the getter accepts.
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property



    End Class

End Namespace
