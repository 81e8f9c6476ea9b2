' Stores the usable custom pattern setting as two strings, an on/off flag that defaults to "Off"
' and a pattern name that defaults to "Basic", with public constants giving the spellings declared
' here. Unlike the neighbouring classes it has no XmlType attribute, so its XML type name comes
' from the class name. IsEnable maps the flag to a Boolean and is excluded from XML, while Copy
' and Equals work on the raw strings.
Namespace UserAuth.Parameter

    ''' <summary>
    '''  「使用できるカスタムパターン」設定を管理するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthCustomPattern
        ''' <summary>Enable属性を表す変数</summary>
        Private myEnable As String = COMMON_OFF
        ''' <summary>「使用できるカスタムパターン」設定パターンを表す変数</summary>
        Private myCustomPattern As String = CustomPattern_Basic

        ''' <summary>プロパティのON設定を表す共通定数値</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>プロパティのOFF設定を表す共通定数値</summary>
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>「使用できるカスタムパターン」設定パターン「フル (バージョン)」である場合を表す定数</summary>
        Public Const CustomPattern_Full As String = "Full"
        ''' <summary>「使用できるカスタムパターン」設定パターンは「スタンダード」である場合を表す定数</summary>
        Public Const CustomPattern_Standard As String = "Standard"
        ''' <summary>「使用できるカスタムパターン」設定パターンは「ベーシック」である場合を表す定数</summary>
        Public Const CustomPattern_Basic As String = "Basic"
        ''' <summary>「使用できるカスタムパターン」設定パターンは「Custom1」である場合を表す定数</summary>
        Public Const CustomPattern_Custom1 As String = "Custom1"
        ''' <summary>「使用できるカスタムパターン」設定パターンは「Custom2」である場合を表す定数</summary>
        Public Const CustomPattern_Custom2 As String = "Custom2"
        ''' <summary>「使用できるカスタムパターン」設定パターンは「Custom3」である場合を表す定数</summary>
        Public Const CustomPattern_Custom3 As String = "Custom3"
        ''' <summary>
        ''' Enable属性を表すプロパティ
        ''' </summary>
        ''' <value>Enable属性</value>
        ''' <returns>Enable属性</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                ' Any string is accepted as is; only IsEnable interprets it.
                Me.myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' 「使用できるカスタムパターン」設定パターンを表すプロパティ
        ''' </summary>
        ''' <value>「使用できるカスタムパターン」設定パターン</value>
        ''' <returns>「使用できるカスタムパターン」設定パターン</returns>
        ''' <remarks></remarks>
        Public Property CustomPattern() As String
            Get
                Return Me.myCustomPattern
            End Get
            Set(ByVal value As String)
                Me.myCustomPattern = value
            End Set
        End Property

        ''' <summary>
        ''' クラスのコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' クラスのコピーを作成　						
        ''' </summary>
        ''' <returns>複製したデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthCustomPattern
            ' Both fields are strings, so copying through the setters leaves no shared changeable
            ' state.
            Dim objRtn As New CAuthCustomPattern

            With objRtn
                .Enable = Me.Enable
                .CustomPattern = Me.CustomPattern
            End With

            Return objRtn
        End Function
        ''' <summary>
        ''' クラスの値が等しいかどうかを判定　						
        ''' </summary>
        ''' <param name="objInfo">比較する情報						</param>
        ''' <returns>True:等しい　False:等しくない						</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthCustomPattern) _
                                    As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison of Enable, then CustomPattern; objInfo and
                ' both strings on this object must not be Nothing.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.CustomPattern.Equals(.CustomPattern) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        '''「使用できるカスタムパターン」設定をONかどうかであり、
        '''使用可能ならtrueに設定しますそれ外の場合false
        ''' </summary>
        ''' <value>OFFならFalse</value>
        ''' <returns>ONならTrue、OFFならFalse</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                'Emptyなら、Off扱いとする。
                If String.IsNullOrEmpty(Me.myEnable) Then
                    ' The getter writes "Off" into the field itself, so just reading IsEnable
                    ' changes what Enable, Copy, Equals and XML output see afterwards.
                    myEnable = COMMON_OFF
                End If

                ' The match is case-sensitive: only "On" exactly gives True, so "ON" reads as off.
                If Me.myEnable.Equals(COMMON_ON) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Only the two canonical constants are ever written here.
                If value = True Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
