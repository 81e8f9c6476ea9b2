' Describes the duplex unit with an installed value and a type, both strings. Copy and Equals
' cover exactly these two, and CLoadingOption reaches them through its Duplex property.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' 両面ユニット
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CDuplex

        ''' <summary>
        ''' Empty-string defaults let Equals run on a new object. Storing Nothing through a setter
        ''' makes Equals throw when this object's field is the one dereferenced.
        ''' </summary>
        Private myInstalled As String = ""
        Private myType As String = ""

        ''' <summary>
        ''' 搭載有無
        ''' </summary>
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal value As String)
                myInstalled = value
            End Set
        End Property

        ''' <summary>
        ''' 種別
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトと同じ値を持つオブジェクトを生成します.
        ''' </summary>
        ''' <returns>生成された値を持つオブジェクト</returns>
        Public Function Copy() As CDuplex

            ' Assigning the two strings is enough for independence, since strings cannot be
            ' changed in place.
            Dim objInfo As New CDuplex
            With objInfo
                .Installed = Me.Installed
                .Type = Me.Type
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 指定されたオブジェクトと値が等しいかどうかを判定します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>値が等しい場合、Trueを返します.</returns>
        Public Function Equals(ByVal objInfo As CDuplex) As Boolean
            With objInfo
                ' Two duplex units whose Installed values match but whose Type differs pass this
                ' check and return False at the next.
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
