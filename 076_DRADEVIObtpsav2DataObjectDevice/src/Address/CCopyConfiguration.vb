' Holds whether copying is supported and the maximum copy count, both as text. The constructor
' starts them empty, Copy duplicates them and Equals compares them in order.
Imports System.Xml.Serialization

Namespace Address
    ''' <summary>
    ''' [C_C_65]コピー上限情報データオブジェクト定義
    ''' </summary>
    <XmlType(Namespace:="DataObject.Device.Address")>
    Public Class CCopyConfiguration

        ''' <summary>
        ''' Both values start as "", and neither is parsed or range-checked here.
        ''' </summary>
        Private mySupport As String
        Private myMaxValue As String

        ''' <summary>
        ''' コピー可否情報
        ''' </summary>
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set
                mySupport = Value
            End Set
        End Property

        ''' <summary>
        ''' コピー最大枚数
        ''' </summary>
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set
                myMaxValue = Value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            mySupport = ""
            myMaxValue = ""
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CCopyConfiguration
            Dim Target As New CCopyConfiguration
            With Target
                ' Unqualified names read this instance's properties, so the copy receives the
                ' source values.
                .Support = Support
                .MaxValue = MaxValue
            End With
            Return Target
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            ' Returns False at the first differing value; the argument and both strings must be
            ' non-Nothing.
            Dim Target As CCopyConfiguration
            Target = CType(objInfo, CCopyConfiguration)
            With Target
                If Support.Equals(.Support) = False Then Return False
                If MaxValue.Equals(.MaxValue) = False Then Return False
            End With
            Target = Nothing
            Return True
        End Function

    End Class
End Namespace
