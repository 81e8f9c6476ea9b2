' Holds a binding setting for XmlSerializer under the type name Bind, as four strings: an auto
' flag, an enable flag, a direction and a value. IsAutoInfo and IsEnable read and write the two
' flags as Booleans and stay out of the XML. Equals compares the flags through those Boolean views
' but compares the direction and value as raw text. So "True" and "true" match as flags, while
' "top" and "Top" do not match as directions.
Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Bind")> _
    Public Class CBind

        Private myAutoInfo As String
        Private myEnable As String
        Private myDirection As String
        Private myValue As String

        ''' <summary>
        ''' These are the two direction texts; New and SetDefault pick Bind_Top, but Direction
        ''' accepts any string.
        ''' </summary>
        Public Const Bind_Top As String = "Top"
        Public Const Bind_Left As String = "Left"

        ''' <summary>
        ''' Written to XML as the element Auto instead of the property name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return Me.myAutoInfo
            End Get
            Set(ByVal Value As String)
                Me.myAutoInfo = Value
            End Set
        End Property

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Direction() As String
            Get
                Return Me.myDirection
            End Get
            Set(ByVal Value As String)
                Me.myDirection = Value
            End Set
        End Property

        Public Property Value() As String
            Get
                Return Me.myValue
            End Get
            Set(ByVal Value As String)
                Me.myValue = Value
            End Set
        End Property

        Public Sub New()
            ' Defaults are auto on as "True", enable off as "False", the top direction and value
            ' "0"; SetDefault writes the same four.
            Me.myAutoInfo = CStr(True)
            Me.myEnable = CStr(False)
            Me.myDirection = Bind_Top
            Me.myValue = "0"
        End Sub

        ''' <summary>
        ''' コピーの作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBind

            Dim objReturn As New CBind

            With objReturn

                .AutoInfo = Me.AutoInfo
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value

            End With

            Return objReturn

        End Function

        ''' <summary>
        ''' メンバの比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBind) As Boolean

            With objInfo

                ' CBool runs on both sides here, so flag text it cannot convert, such as empty
                ' text, raises InvalidCastException.
                If Me.IsAutoInfo.Equals(.IsAutoInfo) = False Then
                    Return False
                End If

                If Me.IsEnable.Equals(.IsEnable) = False Then
                    Return False
                End If

                ' Ordinal, case-sensitive text comparison, so a value of "0" and one of "00"
                ' differ.
                If Me.Direction.Equals(.Direction) = False Then
                    Return False
                End If

                If Me.Value.Equals(.Value) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' デフォルト設定.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()

            Me.myAutoInfo = CStr(True)
            Me.myEnable = CStr(False)
            Me.myDirection = Bind_Top
            Me.myValue = "0"

        End Sub

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' Converted on every read; CBool accepts "True" or "False" in any letter case.
                Return CBool(Me.myAutoInfo)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores CStr of the Boolean, which is "True" or "False".
                Me.myAutoInfo = CStr(Value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value)
            End Set
        End Property

    End Class

End Namespace
