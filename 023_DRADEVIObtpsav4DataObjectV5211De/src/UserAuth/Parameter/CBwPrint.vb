' Holds a black-and-white print limit as two serialized texts, LimitOn and Limit, with XmlIgnore
' wrappers that convert them to Boolean and Integer. Copy and Equals work on the texts, and only
' the wrappers parse them.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    <XmlType(TypeName:="BwPrint")> Public Class CBwPrint

        Public Sub New()
            ' LimitOn keeps Boolean text ("False") rather than "On"/"Off", so that IsLimitOn can
            ' convert it with CType.
            myLimitOn = Boolean.FalseString
            myLimit = "0"
        End Sub

        ''' <summary>
        ''' コピーします.
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBwPrint

            Dim objInfo As New CBwPrint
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
        Public Function Equals(ByVal objInfo As CBwPrint) As Boolean
            With objInfo
                ' LimitOn is compared ignoring case, so "True" equals "true". Limit is compared as
                ' exact text, whether or not the limit is on.
                If Not Me.LimitOn.ToLower.Equals(.LimitOn.ToLower) Then
                    Return False
                End If
                If Not Me.Limit.Equals(.Limit) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト値の設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Unlike the constructor, which sets Limit to "0", this leaves Limit empty. LimitValue
            ' reads both as 0, but Equals treats them as different.
            myLimitOn = CStr(False)
            myLimit = ""
        End Sub

        ''' <summary>
        ''' BwPrint情報 - LimitOn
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
        ''' BwPrint情報 - Limit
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
        ''' BwPrint情報 - LimitOn用プロパティです。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsLimitOn() As Boolean
            Get
                ' CType accepts "True" or "False" in any case, and numeric text, where non-zero
                ' means True. Anything else, including "On" or empty text, throws
                ' InvalidCastException.
                Return CType(Me.myLimitOn, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myLimitOn = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' BwPrint情報 - Limit用プロパティです。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property LimitValue() As Integer
            Get
                ' A non-numeric or empty Limit reads as 0. Numeric text is converted with
                ' rounding, so "3.5" gives 4, and a value beyond Integer's range throws
                ' OverflowException.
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
