' Holds a single copy counter entry as a type name and a count, both text, with a member-wise Copy
' and a field-by-field Equals, and is XML-serializable through its public properties.
Option Strict On

Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Counter.Parameter")> _
 Public Class CCopyCounterInfo
        'タイプ
        Private myType As String = ""
        'カウント数
        Private myCount As String = ""

        '<summary>
        'タイプ
        '</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        '<summary>
        'カウント数
        '</summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property


        ' <summary>
        ' コピー関数
        ' </summary>
        ' <returns>Copy後のクラス情報</returns>
        Public Function Copy() As CCopyCounterInfo
            Dim objInfo As New CCopyCounterInfo
            With objInfo
                ' Copying the two string references is enough, since .NET strings cannot be
                ' changed in place.
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objInfo
        End Function


        ' <summary>
        ' 同値検査関数
        ' </summary>
        ' <param name="objInfo">比較するCCopyCounterInfoクラス</param>
        ' <returns>True 同値、False 非同値</returns>
        Public Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
            ' Type is checked before Count, using ordinal, case-sensitive comparison. Both fields
            ' start as "", so two fresh instances compare equal. This typed Equals does not
            ' override Object.Equals.
            With objInfo
                'タイプ
                If Me.Type.Equals(.Type) = False Then Return False
                'カウント数
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
