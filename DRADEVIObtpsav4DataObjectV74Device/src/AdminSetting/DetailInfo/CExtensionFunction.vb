' Holds the on/off settings of five extension functions as strings for XML serialization, with a
' Boolean view of each setting. Each string property is the serialized form, and its matching Is*
' property is marked XmlIgnore and reads and writes the same backing field. The Is* setters write
' "On" or "Off", and the getters read only an exact "On" as True. New starts all five settings at
' "Off". Copy builds a new instance and copies each string across. Equals compares the five
' Boolean views, not the strings.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' The XML type namespace the serializer writes for this class; changing it changes the
    ''' serialized form that existing XML must match to deserialize into this type.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo")> _
    Public Class CExtensionFunction
        ''' <summary>
        ''' 「My Panel」機能の設定値
        ''' </summary>
        ''' <remarks></remarks>
        Private myMyPanel As String

        ''' <summary>
        ''' 「My Address」機能の設定値
        ''' </summary>
        ''' <remarks></remarks>
        Private myMyAddress As String

        ''' <summary>
        ''' 「Compact XPS」機能の設定値
        ''' </summary>
        ''' <remarks></remarks>
        Private myCompactXps As String

        ''' <summary>
        ''' 「Searchable PDF Dictionary」機能の設定値
        ''' </summary>
        ''' <remarks></remarks>
        Private mySearchablePdfDictionary As String

        ''' <summary>
        ''' 「Voice Data」機能の設定値
        ''' </summary>
        ''' <remarks></remarks>
        Private myVoiceData As String

        ''' <summary>
        ''' The only two literals the Is* setters ever write. The getters match "On" with
        ''' case-sensitive String.Equals, so a stored "on" or "ON" reads as False.
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"

        ''' <summary>
        ''' 「My Panel」機能の設定値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MyPanel() As String
            Get
                Return (Me.myMyPanel)
            End Get
            Set(ByVal Value As String)
                ' The setter stores any string unchecked. IsMyPanel then treats anything other
                ' than an exact "On" as off, including Nothing and "".
                Me.myMyPanel = Value
            End Set
        End Property

        ''' <summary>
        ''' 「My Address」機能の設定値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
#Disable Warning BC42309 ' XML コメントのパラメータ タグ 'Value' が、メソッド 'Public Property MyAddress As String' のパラメータに対応していません。
        Public Property MyAddress() As String
#Enable Warning BC42309 ' XML コメントのパラメータ タグ 'Value' が、メソッド 'Public Property MyAddress As String' のパラメータに対応していません。
            Get
                Return (Me.myMyAddress)
            End Get
            Set(ByVal Value As String)
                Me.myMyAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' 「Compact XPS」機能の設定値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CompactXps() As String
            Get
                Return (Me.myCompactXps)
            End Get
            Set(ByVal Value As String)
                Me.myCompactXps = Value
            End Set
        End Property

        ''' <summary>
        ''' 「Searchable PDF Dictionary」機能の設定値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SearchablePdfDictionary() As String
            Get
                Return (Me.mySearchablePdfDictionary)
            End Get
            Set(ByVal Value As String)
                Me.mySearchablePdfDictionary = Value
            End Set
        End Property

        ''' <summary>
        ''' 「Voice Data」機能の設定値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VoiceData() As String
            Get
                Return (Me.myVoiceData)
            End Get
            Set(ByVal Value As String)
                Me.myVoiceData = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Every field starts at "Off", so a fresh instance serializes explicit Off values and
            ' each Is* flag reads False without reaching its Nothing/empty branch.
            Me.myMyPanel = CExtensionFunction.FUNC_STAUS_OFF
            Me.myMyAddress = CExtensionFunction.FUNC_STAUS_OFF
            Me.myCompactXps = CExtensionFunction.FUNC_STAUS_OFF
            Me.mySearchablePdfDictionary = CExtensionFunction.FUNC_STAUS_OFF
            Me.myVoiceData = CExtensionFunction.FUNC_STAUS_OFF

        End Sub

        ''' <summary>
        ''' deep copy.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CExtensionFunction
            ' Starts from New's "Off" defaults and then overwrites each field, so the copy ends
            ' with the same five strings as the source.
            Dim objCopy As New CExtensionFunction
            objCopy.MyPanel = Me.MyPanel
            ' Assigns the private field directly instead of going through the MyAddress setter;
            ' the result is the same because that setter only stores the value.
            objCopy.myMyAddress = Me.MyAddress
            objCopy.CompactXps = Me.CompactXps
            objCopy.SearchablePdfDictionary = Me.SearchablePdfDictionary
            objCopy.VoiceData = Me.VoiceData

            Return (objCopy)
        End Function

        ''' <summary>
        ''' 比較します.
        ''' </summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CExtensionFunction) As Boolean

            ' objInfo must not be Nothing, because its members are read directly. The comparison
            ' uses the Boolean views, so Nothing, "", "Off" and "on" all read False and match each
            ' other; for example, "Off" against "" gives no mismatch.
            With objInfo
                ' Select Case True takes the first Case whose condition is True, so the checks run
                ' in order and the first flag that differs returns False.
                Select Case True
                    Case Not Me.IsMyPanel.Equals(.IsMyPanel) : Return (False)
                    Case Not Me.IsMyAddress.Equals(.IsMyAddress) : Return (False)
                    Case Not Me.IsCompactXps.Equals(.IsCompactXps) : Return (False)
                    Case Not Me.IsSearchablePdfDictionary.Equals(.IsSearchablePdfDictionary) : Return (False)
                    Case Not Me.IsVoiceData.Equals(.IsVoiceData) : Return (False)
                End Select
            End With

            ' Reached only when none of the five Cases matched, meaning every Boolean view agrees.
            Return (True)
        End Function

        ''' <summary>
        ''' 「My Panel」機能の設定値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMyPanel() As Boolean
            Get
                ' Nothing or empty reads as False. Otherwise only an exact, case-sensitive "On"
                ' reads True, so "ON" or "Off" both fall to the Case Else branch and read False.
                Select Case (True)
                    Case (Me.myMyPanel Is Nothing), (Me.myMyPanel.Length = 0)
                        Return (False)

                    Case Me.myMyPanel.Equals(CExtensionFunction.FUNC_STAUS_ON)
                        Return (True)  ' ON

                    Case Else
                        Return (False)  ' OFF

                End Select
            End Get
            Set(ByVal Value As Boolean)
                ' Writing through the flag replaces whatever string was stored with the canonical
                ' "On" or "Off", so a stored "on" becomes "On" after IsMyPanel = True.
                If (Value = True) Then
                    Me.myMyPanel = CExtensionFunction.FUNC_STAUS_ON
                Else
                    Me.myMyPanel = CExtensionFunction.FUNC_STAUS_OFF
                End If

            End Set
        End Property

        ''' <summary>
        ''' 「My Address」機能の設定値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMyAddress() As Boolean
            Get
                ' Same reading rule as IsMyPanel, applied to the My Address value: Nothing, empty
                ' and any spelling other than "On" give False.
                Select Case (True)
                    Case (Me.myMyAddress Is Nothing), (Me.myMyAddress.Length = 0)
                        Return (False)

                    Case Me.myMyAddress.Equals(CExtensionFunction.FUNC_STAUS_ON)
                        Return (True)  ' ON

                    Case Else
                        Return (False)  ' OFF

                End Select
            End Get
            Set(ByVal Value As Boolean)
                ' Normalizes the My Address string to "On" or "Off", which is what MyAddress then
                ' serializes.
                If (Value = True) Then
                    Me.myMyAddress = CExtensionFunction.FUNC_STAUS_ON
                Else
                    Me.myMyAddress = CExtensionFunction.FUNC_STAUS_OFF
                End If
            End Set

        End Property

        ''' <summary>
        ''' 「Compact XPS」機能の設定値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsCompactXps() As Boolean
            Get
                ' Same exact "On" test for Compact XPS. A value such as "TRUE" or "1" from
                ' elsewhere reads as False.
                Select Case (True)
                    Case (Me.myCompactXps Is Nothing), (Me.myCompactXps.Length = 0)
                        Return (False)

                    Case Me.myCompactXps.Equals(CExtensionFunction.FUNC_STAUS_ON)
                        Return (True)  ' ON

                    Case Else
                        Return (False)  ' OFF

                End Select
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    Me.myCompactXps = CExtensionFunction.FUNC_STAUS_ON
                Else
                    Me.myCompactXps = CExtensionFunction.FUNC_STAUS_OFF
                End If

            End Set
        End Property

        ''' <summary>
        ''' 「Searchable PDF Dictionary」機能の設定値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSearchablePdfDictionary() As Boolean
            Get
                ' Same exact "On" test for the Searchable PDF Dictionary value. Equals relies on
                ' this getter, so the stored spelling only matters through this result.
                Select Case (True)
                    Case (Me.mySearchablePdfDictionary Is Nothing), (Me.mySearchablePdfDictionary.Length = 0)
                        Return (False)

                    Case Me.mySearchablePdfDictionary.Equals(CExtensionFunction.FUNC_STAUS_ON)
                        Return (True)  ' ON

                    Case Else
                        Return (False)  ' OFF

                End Select
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    Me.mySearchablePdfDictionary = CExtensionFunction.FUNC_STAUS_ON
                Else
                    Me.mySearchablePdfDictionary = CExtensionFunction.FUNC_STAUS_OFF
                End If
            End Set

        End Property

        ''' <summary>
        ''' 「VoiceData」機能の設定値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsVoiceData() As Boolean
            Get
                ' Same exact "On" test for Voice Data. It is the last check in Equals, so it
                ' decides the result only when the other four flags agree.
                Select Case (True)
                    Case (Me.myVoiceData Is Nothing), (Me.myVoiceData.Length = 0)
                        Return (False)

                    Case Me.myVoiceData.Equals(CExtensionFunction.FUNC_STAUS_ON)
                        Return (True)  ' ON

                    Case Else
                        Return (False)  ' OFF

                End Select
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    Me.myVoiceData = CExtensionFunction.FUNC_STAUS_ON
                Else
                    Me.myVoiceData = CExtensionFunction.FUNC_STAUS_OFF
                End If
            End Set

        End Property
    End Class
End Namespace
