' Holds a paper selection as two free-form strings, Type and SizeCode, both empty by default. Copy
' builds an independent instance, and Equals compares the two strings in order.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPaperSelect
        ''' <summary>
        ''' The empty-string defaults let Equals call Type.Equals on a fresh instance without a null
        ''' check. If Type or SizeCode is set to Nothing, Equals throws NullReferenceException.
        ''' </summary>
        Private myType As String = ""
        Private mySizeCode As String = ""

        ''' <summary>
        ''' Type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>
        ''' SizeCode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal Value As String)
                Me.mySizeCode = Value
            End Set
        End Property

        ''' <summary>Copy用コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPaperSelect
            Dim tmpInfo As New CPaperSelect
            With tmpInfo
                .Type = Me.Type
                .SizeCode = Me.SizeCode
            End With
            Return tmpInfo
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPaperSelect) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive. Type is checked first, and a
                ' mismatch returns False without reading SizeCode.
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.SizeCode.Equals(.SizeCode) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
