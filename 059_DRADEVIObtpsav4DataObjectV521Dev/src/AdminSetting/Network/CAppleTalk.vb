' Holds a network protocol setting for XML serialization: an enable flag stored as a string that
' defaults to "False", a printer name, and a nested zone object. IsEnable gives a Boolean view of
' the same field and is left out of XML, so only the string form is written. Copy assigns the
' strings and calls the zone's own Copy. Equals compares enable flag, printer name and zone in
' that order as stored, so the string form decides equality, not the Boolean view.
Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="AppleTalk")> _
Public Class CAppleTalk

#Region "メンバー変数"
        'Enable
        Private myEnable As String = "False"
        'プリンタ名称
        Private myPrinterName As String = ""
        'ゾーン
        Private myZone As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CZone

#End Region

#Region "公開プロパティ"

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value>Enable</value>
        ''' <returns>Enable</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' Returns the stored text unchanged, which may differ in letter case from what the
                ' IsEnable setter writes.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' プリンタ名称
        ''' </summary>
        ''' <value>プリンタ名称</value>
        ''' <returns>プリンタ名称</returns>
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal Value As String)
                myPrinterName = Value
            End Set
        End Property

        ''' <summary>
        ''' ゾーン
        ''' </summary>
        ''' <value>ゾーン</value>
        ''' <returns>ゾーン</returns>
        Public Property Zone() As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CZone
            Get
                ' Returns the held zone itself, so edits made through it change this object.
                Return myZone
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CZone)
                ' Accepting Nothing makes Copy and Equals throw when they call into Zone.
                myZone = Value
            End Set
        End Property

        ''' <summary>
        ''' Enable(Boolean)
        ''' </summary>
        ''' <value>Enable</value>
        ''' <returns>Enable</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the text without regard to case: "True" or "true" give True,
                ' "False" gives False, and numeric text such as "0" gives False; an empty string
                ' or other text throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean writes "True" or "False", so after IsEnable = True, Enable
                ' reads "True" and matches another instance set the same way.
                myEnable = CStr(Value)
            End Set
        End Property

#End Region

#Region "公開メソッド"
        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>複製インスタンス</returns>
        Public Function Copy() As CAppleTalk
            'あたらしいインスタンスの生成
            Dim objNew As New CAppleTalk

            ' New sets Enable to "False" and creates a new zone through the field initializers;
            ' the assignments below replace both.
            With objNew
                .Enable = Enable
                .PrinterName = PrinterName
                ' The zone is copied through its own Copy so the two objects do not share one zone
                ' instance.
                .Zone = Zone.Copy()
            End With

            'インスタンスを返す
            Return objNew
        End Function

        ''' <summary>
        ''' 等価性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等価性</returns>
        Public Overloads Function Equals(ByVal objInfo As CAppleTalk) As Boolean

            With objInfo
                'Enableチェック
                If Not Me.Enable.Equals(.Enable) Then
                    ' Comparison is ordinal, so an Enable of "true" and one of "True" are unequal
                    ' here even though IsEnable reads True for both; an argument of Nothing throws
                    ' at this member access.
                    Return False
                End If

                'プリンタ名称チェック
                If Not Me.PrinterName.Equals(.PrinterName) Then
                    Return False
                End If

                'ゾーンチェック
                If Not Me.Zone.Equals(.Zone) Then
                    ' Whether the zones match is decided by that type's own Equals.
                    Return False
                End If

            End With

            ' Reached when enable flag, printer name and zone all matched.
            Return True

        End Function
#End Region

    End Class
End Namespace
