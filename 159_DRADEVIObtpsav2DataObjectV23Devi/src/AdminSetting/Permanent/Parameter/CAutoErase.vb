' Holds the automatic erase settings: an enable flag kept as text, an erase type and an erase
' density, all serialized by XmlSerializer as strings. The constructor sets Enable to "False" and
' the other two to empty. Copy duplicates them field by field. Equals reports whether all three
' strings match ordinally and stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 自動消去クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAutoErase
        ''' <summary>
        ''' 自動消去設定
        ''' </summary>
        ''' <remarks></remarks>
        Dim myEnable As String
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 消去種類
        ''' </summary>
        ''' <remarks></remarks>
        Dim myType As String
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' 消去濃度
        ''' </summary>
        ''' <remarks></remarks>
        Dim myDensity As String
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal Value As String)
                myDensity = Value
            End Set
        End Property

        ''' <summary>
        ''' 初期値
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Enable is text, not Boolean. "False" is the same spelling CStr(False) produces, so
            ' write that exact text when comparing or assigning.
            myEnable = "False"
            myType = ""
            myDensity = ""
        End Sub

        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoErase
            Dim objInfo As New CAutoErase()
            With objInfo
                ' All three fields are strings, so plain assignment already yields an independent
                ' copy.
                .Enable = Enable
                .Type = Type
                .Density = Density
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' 同一性評価<br/>
        ''' 引数のインスタンスと内容について同一かを評価する
        ''' </summary>
        ''' <param name="objInfo">評価対象のインスタンス</param>
        ''' <returns>評価結果</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CAutoErase) As Boolean
            With objInfo
                ' Comparison is ordinal and case-sensitive: Enable "False" and "false" count as
                ' different even though both name the same flag. A Nothing argument throws
                ' NullReferenceException here.
                If Me.Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return (False)
                End If
                If Me.Density.Equals(.Density) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

    End Class

End Namespace
