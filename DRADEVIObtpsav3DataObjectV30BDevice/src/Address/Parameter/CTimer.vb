' Pairs an enable flag kept as text with a nested hour/minute value. The flag is exposed both as
' the serialized Enable string and as the Boolean IsEnable, which reads and writes the same field.
' Copy and Equals recurse into the nested value, and SetDefault resets both parts.
Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CTimer

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myEnable As String = ""

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Private myTimeAccessValue As CTimeAccessValue

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Public Property TimeAccessValue() As CTimeAccessValue
            Get
                Return Me.myTimeAccessValue
            End Get
            Set(ByVal value As CTimeAccessValue)
                Me.myTimeAccessValue = value
            End Set
        End Property


        ''' <summary>
        '''   コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Created here so that Copy, Equals and SetDefault can call into it without a Nothing
            ' check.
            myTimeAccessValue = New CTimeAccessValue
        End Sub

        ''' <summary>
        '''   オブジェクトのコピー
        ''' </summary>
        ''' <returns>コピーされた本オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTimer
            Dim ObjCopy As New CTimer

            With ObjCopy
                .Enable = Me.Enable
                ' The nested value goes through its own Copy, so the two timers do not share one
                ' instance.
                .TimeAccessValue = Me.TimeAccessValue.Copy
            End With

            Return ObjCopy
        End Function

        ''' <summary>
        '''   同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>true 
        '''          ：和比較する両方同一　
        '''          false
        '''          ：和比較する両方同一をないです</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTimer) As Boolean
            With objInfo
                ' Enable is compared as text, so "True" and "true" differ here even though
                ' IsEnable reads both as True.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.TimeAccessValue.Equals(.TimeAccessValue) Then
                    Return False
                End If

                Return True

            End With
        End Function

        Public Sub SetDefault()
            ' Writes "False" rather than restoring the initial empty string. A new CTimer and one
            ' after SetDefault therefore differ under Equals ("" versus "False"), although
            ' IsEnable is False for both.
            myEnable = Boolean.FalseString
            myTimeAccessValue.SetDefault()
        End Sub

        ''' <summary>
        '''   該当なし
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The initial empty Enable reads as False; other text CBool cannot read throws.
                If String.IsNullOrEmpty(myEnable) Then Return False
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean yields "True" or "False", which CBool in the getter reads
                ' back, so setter and getter round-trip. XmlIgnore keeps this view out of
                ' serialization, leaving Enable as the only stored form.
                myEnable = CStr(value)
            End Set
        End Property

    End Class
End Namespace
