Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' This is one user's colour print limit, serialized with the XML type name ColorPrint.
    ''' </summary>
    <XmlType(TypeName:="ColorPrint")> Public Class CColorPrint

        Public Sub New()
            myLimitOn = Boolean.FalseString
            myLimit = ""
        End Sub

        ''' <summary>
        ''' コピーします.
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CColorPrint

            Dim objInfo As New CColorPrint
            With objInfo
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' すべてのプロパティーについて情報が一致するか確認します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のコピー元オブジェクトを指定します.</param>
        ''' <returns>等しいとき True, 異なるとき False</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CColorPrint) As Boolean
            With objInfo
                If Not Me.LimitOn.ToLower.Equals(.LimitOn.ToLower) Then
                    Return False
                End If
                ' Limit counts only while the limit is on. LimitOn has already matched, so both
                ' sides share that state. With the limit off, a Limit of "" and one of "50"
                ' compare equal.
                If Me.IsLimitOn Then
                    If Not Me.Limit.Equals(.Limit) Then
                        Return False
                    End If
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト値の設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myLimitOn = CStr(False)
            myLimit = ""
        End Sub

        ''' <summary>
        ''' ColorPrint情報 - LimitOn
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LimitOn() As String
            Get
                Return Me.myLimitOn
            End Get
            Set(ByVal value As String)
                Me.myLimitOn = value
            End Set
        End Property
        Private myLimitOn As String

        ''' <summary>
        ''' ColorPrint情報 - Limit
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Limit() As String
            Get
                Return Me.myLimit
            End Get
            Set(ByVal value As String)
                Me.myLimit = value
            End Set
        End Property
        Private myLimit As String

        ''' <summary>
        ''' ColorPrint情報 - LimitOn用プロパティです。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsLimitOn() As Boolean
            Get
                ' This property has XmlIgnore, so XmlSerializer does not write it as its own
                ' element. This getter throws InvalidCastException unless
                ' LimitOn is Boolean or numeric text.
                Return CType(Me.myLimitOn, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myLimitOn = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' ColorPrint情報 - Limit用プロパティです。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property LimitValue() As Integer
            Get
                ' A non-numeric Limit, including the empty default, reads as 0. A numeric string
                ' beyond the Integer range throws OverflowException in the cast.
                If IsNumeric(Limit) = False Then
                    Return 0
                End If
                Return CType(Me.myLimit, Integer)
            End Get
            Set(ByVal value As Integer)
                Me.myLimit = CStr(value)
            End Set
        End Property
    End Class


End Namespace
