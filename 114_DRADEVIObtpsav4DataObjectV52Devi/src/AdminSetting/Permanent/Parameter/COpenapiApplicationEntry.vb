' Holds an Index string and a Name string, both empty at construction; Copy builds a new instance
' with the same strings and Equals compares Index, then Name.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' OpenapiAppの属性クラス
    ''' </summary>
    Public Class COpenapiApplicationEntry
        ''' <summary>
        ''' インデックス
        ''' </summary>
        Private myIndex As String
        ''' <summary>
        ''' Appの名称
        ''' </summary>
        Private myName As String

        ''' <summary>
        ''' インデックスのプロパティ
        ''' </summary>
        Public Property Index() As String
            Get
                Return (myIndex)
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' 名称のプロパティ
        ''' </summary>
        Public Property Name() As String
            Get
                Return (myName)
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' An empty string rather than Nothing lets Equals call Index.Equals on a fresh
            ' instance.
            myIndex = ""
            ' Goes through the Name property instead of the field; the result is the same, since
            ' the setter only stores the value.
            Name = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As COpenapiApplicationEntry

            Dim work As New COpenapiApplicationEntry()

            With work
                ' Strings are immutable, so sharing them keeps the copy independent.
                .Index = Me.Index
                .Name = Me.Name
            End With
            Return work
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As COpenapiApplicationEntry) As Boolean

            With objInfo
                ' Ordinal, case-sensitive comparison that stops at the first difference; objInfo
                ' must not be Nothing.
                If (Not Me.Index.Equals(.Index)) Then
                    Return (False)
                End If
                If (Not Me.Name.Equals(.Name)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
    End Class

End Namespace
