' Describes the ADF option with two strings, installed status and type, stored as given. Copy
' produces an independent duplicate, and Equals compares both values.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' ADF
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CAdf

        ''' <summary>
        ''' Installed is free text that nothing here parses, so "True" and "true" are distinct
        ''' values to Equals.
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
        Public Function Copy() As CAdf

            ' CLoadingOption.Copy calls this, so the copied loading option gets its own CAdf
            ' rather than sharing the original's.
            Dim objInfo As New CAdf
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
        Public Function Equals(ByVal objInfo As CAdf) As Boolean
            With objInfo
                ' Installed is checked before Type. A Nothing argument throws
                ' NullReferenceException at the first read of the argument.
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
