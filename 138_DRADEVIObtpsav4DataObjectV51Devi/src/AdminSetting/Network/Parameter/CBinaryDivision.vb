' Holds an on/off flag and a division size, both as text, for the XML element named
' BinaryDivision. New starts with "False" and an empty size, and Copy and Equals work on those two
' strings only. Two XmlIgnore views sit on the same fields. IsEnable turns the flag into a
' Boolean. DispDivisionSize shows the size in units of 100, falling back to 1, and multiplies by
' 100 when set.
Namespace AdminSetting.Network.Parameter

    '*******************************************************************************
    '	バイナリ分割
    '*******************************************************************************
    <System.Xml.Serialization.XmlType(TypeName:="BinaryDivision")> _
    Public Class CBinaryDivision
        '*********************************************************************
        '		メンバ変数宣言
        '*********************************************************************
        Private myEnable As String          '有効／無効
        Private myDivisionSize As String    '分割サイズ

#Region "定数定義"
        '分割を設定する時の[分割しない]状態(値[1])
        Private Const DIVISIONSIZE_MIN As Double = 100
#End Region

        '*********************************************************************
        '	Property定義
        '*********************************************************************
        ''' <summary>
        ''' 有効／無効
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' 分割サイズ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DivisionSize() As String
            Get
                DivisionSize = myDivisionSize
            End Get
            Set(ByVal Value As String)
                myDivisionSize = Value
            End Set
        End Property

        '*********************************************************************
        '	Newインスタンスの生成
        '*********************************************************************
        Public Sub New()
            'メンバ変数を初期化
            Me.myEnable = "False"
            ' An empty size is not numeric, so DispDivisionSize reads it as 1 until a number is
            ' set.
            Me.myDivisionSize = ""
        End Sub

        '*********************************************************************
        '	機能		: Copy
        '	機能説明: コピーを返す
        '	返り値	: オブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Copy() As CBinaryDivision
            Copy = Nothing
            'ローカル変数の宣言
            Dim tmpData As CBinaryDivision
            'コピーする
            tmpData = New CBinaryDivision
            With tmpData
                .Enable = Enable
                .DivisionSize = DivisionSize
            End With
            'オブジェクトを返す
            Copy = tmpData
        End Function

        '*********************************************************************
        '	機能		: Equals
        '	機能説明: オブジェクトの内容比較
        '	返り値	: True :同じ内容の場合
        '	　　　　: False:異なる内容の場合
        '	引数		: objInfo:比較対象のオブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Equals(ByVal objInfo As CBinaryDivision) As Boolean

            Equals = False
            'ローカル変数の宣言
            Dim tmpObj As CBinaryDivision

            'Enable設定が異なる場合
            tmpObj = objInfo
            ' The stored texts are compared ordinally. A size of "300" equals one reached by
            ' setting DispDivisionSize to "3", because that setter also stores "300". objInfo must
            ' not be Nothing.
            If Enable.Equals(tmpObj.Enable) = False Then
                Exit Function
            End If
            'DivisionSize設定が異なる場合
            If DivisionSize.Equals(tmpObj.DivisionSize) = False Then
                Exit Function
            End If
            'オブジェクトの解放
            tmpObj = Nothing
            Equals = True

        End Function

        ''' <summary>
        ''' The getter converts "True" or "False" in any case, or numeric text, implicitly, and
        ''' other text raises InvalidCastException; the setter writes "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                IsEnable = myEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property DispDivisionSize() As String
            Get
                ' Text that is not numeric, or a value below 100, shows as 1: "" or "50" gives 1,
                ' and "100" also gives 1 through the other branch. OrElse keeps CDbl from running
                ' on non-numeric text, which would raise InvalidCastException.
                If IsNumeric(myDivisionSize) = False OrElse CDbl(myDivisionSize) < DIVISIONSIZE_MIN Then
                    DispDivisionSize = 1
                Else
                    ' The division is done in Double, and CInt rounds halves to the nearest even
                    ' number: "250" gives 2, "350" gives 4, "260" gives 3, "1000" gives 10.
                    DispDivisionSize = CInt(myDivisionSize / DIVISIONSIZE_MIN)
                End If
            End Get
            Set(ByVal value As String)
                ' Non-numeric text, including "", is stored unchanged, and the getter then returns
                ' 1 for it.
                If IsNumeric(value) = False Then
                    myDivisionSize = value
                Else
                    ' Numeric text is rounded by CInt and multiplied by 100. "3" stores "300", and
                    ' "2.5" stores "200" because 2.5 rounds to 2. Values above 21474836 overflow
                    ' the Integer multiply and raise OverflowException.
                    myDivisionSize = CInt(value) * 100
                End If
            End Set
        End Property

    End Class

End Namespace
