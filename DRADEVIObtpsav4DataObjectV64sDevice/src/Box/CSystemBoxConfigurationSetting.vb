' Holds one box setting as three text values: a usage flag, the number of registered documents and
' the maximum number allowed. Counts are kept as strings and never parsed here, so the comparisons
' are textual. The constructor sets every field to String.Empty, Copy duplicates the three values,
' and Equals compares them in order.
Namespace Box
    ''' <summary>
    ''' システムボックス設定ベースクラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

#Region " Field Definitions "
        ''' <summary>使用設定</summary>
        Private myEnable As String
        ''' <summary>登録されている原稿数</summary>
        Private myNumberOfDocument As String
        ''' <summary>登録できる最大原稿数</summary>
        Private myMaxNumberOfDocument As String

#End Region

#Region " Property Definitions "
        ''' <summary>
        ''' 使用設定を返す
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                ' Nothing is accepted here, although Equals calls String.Equals on this instance's
                ' own values and so needs them to be non-Nothing.
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 登録されている原稿数を返す
        ''' </summary>
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' 登録できる最大原稿数を返す
        ''' </summary>
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property
#End Region

#Region " Constructor Definitions "
        ''' <summary>
        ''' The fields start as String.Empty rather than Nothing so that Equals can call
        ''' String.Equals on them. Values absent from deserialized XML stay empty.
        ''' </summary>
        Public Sub New()
            'Called by Deserialize() Method.
            myEnable = String.Empty
            myNumberOfDocument = String.Empty
            myMaxNumberOfDocument = String.Empty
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
        Public Function Copy() As CSystemBoxConfigurationSetting

            'generate copy instance
            Dim objInfo As New CSystemBoxConfigurationSetting

            'copy properties
            With objInfo
                ' Strings are immutable, so copying the references gives a copy that cannot be
                ' changed through the original.
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With

            'return generated instance
            Return objInfo
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのメンバーが指定されたインスタンスのメンバーと一致するか判定する.
        '	</Summary>
        '	<Param name="objInfo">CSystemBoxConfigurationSetting</Param>
        '	<Remarks>
        '		全てのメンバーの値に対して一致判定を行う.
        '	</Remarks>
        '	<Returns>
        '		within Boolean 一致した場合 true,一致しない場合 false.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            ' A Nothing argument throws NullReferenceException at the first member access.
            With objInfo

                ' String.Equals is ordinal and case-sensitive, so for example "01" and "1" count
                ' as different. A Nothing value on this side throws, while a Nothing value on the
                ' argument's side gives False.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.NumberOfDocument.Equals(.NumberOfDocument) = False Then Return False
                If Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) = False Then Return False

            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
