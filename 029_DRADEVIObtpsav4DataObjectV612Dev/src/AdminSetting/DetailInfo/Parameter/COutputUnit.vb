' Holds one output unit as a name plus a COutputFunction, written by XmlSerializer under the type
' name Output, with the function stored as a Function element. Copy builds a fresh instance and
' takes the function from COutputFunction's own Copy. Equals compares the name first, then the
' function.
Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' 出力トレイクラス
    ''' </summary>
    <XmlType(TypeName:="Output")> _
    Public Class COutputUnit
        ''' <summary>
        ''' Starts as an empty string so that Equals can call Name.Equals on a new instance whose
        ''' setter never ran.
        ''' </summary>
        Private myName As String = ""
        Private myOutputFunction As COutputFunction = New COutputFunction()

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        <XmlElement(ElementName:="Function")> _
        Public Property OutputFunction() As COutputFunction
            Get
                Return Me.myOutputFunction
            End Get
            Set(ByVal value As COutputFunction)
                Me.myOutputFunction = value
            End Set
        End Property

        ''' <summary>
        ''' コピーコンストラクタ
        ''' </summary>
        Public Function Copy() As COutputUnit
            Dim objCopy As COutputUnit = New COutputUnit()
            With objCopy
                .Name = Me.Name
                ' The function comes from OutputFunction.Copy rather than from the reference held
                ' here; if OutputFunction is Nothing this line throws.
                .OutputFunction = Me.OutputFunction.Copy
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As COutputUnit) As Boolean
            ' objInfo must not be Nothing, because the first member access through With throws
            ' before any comparison. The name is compared ordinally and case-sensitively.
            With objInfo
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.OutputFunction.Equals(.OutputFunction) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
