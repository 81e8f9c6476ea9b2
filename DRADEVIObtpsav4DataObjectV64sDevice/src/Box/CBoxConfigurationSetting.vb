' Holds two box counts for one box category, the current number and the maximum, both as text, for
' XML serialization under the Box namespace. Copy and Equals work on those two strings only.
' CBoxConfiguration relies on them for its relay, user and bulletin-board settings.
Namespace Box
    ''' <summary>
    ''' ユーザーボックス/リレーボックス設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Box")> _
    Public Class CBoxConfigurationSetting

#Region " Field Definitions "
        ''' <summary>登録できるボックス数</summary>
        Private myNumberOfBox As String
        ''' <summary>登録可能な最大ボックス数</summary>
        Private myMaxNumberOfBox As String

#End Region

#Region " Property Definitions "
        ''' <summary>
        ''' 登録できるボックス数を返す
        ''' </summary>
        Public Property NumberOfBox() As String
            Get
                Return myNumberOfBox
            End Get
            Set(ByVal Value As String)
                ' The value is stored exactly as given, with no parsing or range check, so it is
                ' whatever text the caller or the deserializer supplied.
                myNumberOfBox = Value
            End Set
        End Property

        ''' <summary>
        ''' 登録可能な最大ボックス数を返す
        ''' </summary>
        Public Property MaxNumberOfBox() As String
            Get
                Return myMaxNumberOfBox
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfBox = Value
            End Set
        End Property

#End Region

#Region " Constructor Definitions "
        Public Sub New()
            'Called by Deserialize() Method.
            myNumberOfBox = String.Empty
            ' Both counts start as String.Empty rather than Nothing, so Equals on a default
            ' instance compares two empty strings instead of dereferencing Nothing.
            myMaxNumberOfBox = String.Empty
        End Sub

#End Region

#Region " Method Definitions "
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのコピーを生成するMethod.
        '	</Summary>
        '	<Remarks>
        '		本インスタンスのコピーを生成する.
        '	</Remarks>
        '	<Returns>
        '		生成されたコピーインスタンスを返す.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Function Copy() As CBoxConfigurationSetting
            'generate copy instance
            Dim objInfo As New CBoxConfigurationSetting

            'copy properties
            With objInfo
                ' Strings are immutable, so assigning the same references is enough to make the
                ' copy independent.
                .NumberOfBox = NumberOfBox
                .MaxNumberOfBox = MaxNumberOfBox
            End With

            'return generated instance
            Return objInfo
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのメンバーが指定されたインスタンスのメンバーと一致するか判定する.
        '	</Summary>
        '	<Param name="objInfo">CBoxConfigurationSetting</Param>
        '	<Remarks>
        '		全てのメンバーの値に対して一致判定を行う.
        '	</Remarks>
        '	<Returns>
        '		within Boolean 一致した場合 true,一致しない場合 false.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
            With objInfo

                ' Comparison is ordinal text, so "10" and "010" are unequal even though they name
                ' the same number. objInfo must not be Nothing, and neither may this instance's
                ' counts.
                If Me.NumberOfBox.Equals(.NumberOfBox) = False Then Return False
                If Me.MaxNumberOfBox.Equals(.MaxNumberOfBox) = False Then Return False

            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
