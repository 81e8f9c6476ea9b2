' Holds the four string settings of a numeric input control (value, display type, minimum and
' maximum) as an XML-serializable data object, with Copy and Equals to duplicate and compare them.
' The constructor sets every field to an empty string. Copy and Equals depend on this because both
' read all four properties, and Equals calls String.Equals on each. Nothing here parses or
' range-checks the numbers: Min and Max stay as text exactly as set.
Namespace UserAuth.Parameter

    ''' <summary>
    ''' Numericコントロール
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CNumericControl

        Private myValue As String           ''/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/NumericControl/Value/@Value
        Private myDisplayType As String     ''/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/NumericControl/DisplayType/@Value
        Private myMin As String             ''/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/NumericControl/Min/@Value
        Private myMax As String             ''/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/NumericControl/Max/@Value

        ''' <summary>
        ''' Property:値
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property

        ''' <summary>
        ''' Property:表示タイプ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DisplayType() As String
            Get
                Return myDisplayType
            End Get
            Set(ByVal value As String)
                myDisplayType = value
            End Set
        End Property

        ''' <summary>
        ''' Property:最小値
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Min() As String
            Get
                Return myMin
            End Get
            Set(ByVal value As String)
                myMin = value
            End Set
        End Property

        ''' <summary>
        ''' Property:最大値
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Max() As String
            Get
                Return myMax
            End Get
            Set(ByVal value As String)
                myMax = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals call .Equals on each property of a new
            ' instance without a null dereference.
            myValue = ""
            myDisplayType = ""
            myMin = ""
            myMax = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNumericControl
            ' Strings are immutable, so copying the four references gives an instance that shares
            ' no mutable state with this one.
            Dim local As New CNumericControl

            With local
                .Value = Me.Value
                .DisplayType = Me.DisplayType
                .Min = Me.Min
                .Max = Me.Max
            End With

            Return local
        End Function

        ''' <summary>
        ''' 同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CNumericControl) As Boolean
            ' objInfo must not be Nothing, and none of this instance's four properties may be
            ' Nothing, or the dereference throws NullReferenceException instead of returning
            ' False.
            With objInfo
                ' The comparison is on text, not numbers, so Value "5" against "05" returns False
                ' even though both mean five. The checks stop at the first property that differs.
                If Not Me.Value.Equals(.Value) Then Return False
                If Not Me.DisplayType.Equals(.DisplayType) Then Return False
                If Not Me.Min.Equals(.Min) Then Return False
                If Not Me.Max.Equals(.Max) Then Return False

                Return True
            End With
        End Function

    End Class

End Namespace
