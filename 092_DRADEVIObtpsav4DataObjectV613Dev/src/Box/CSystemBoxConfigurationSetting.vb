' Holds one box setting as three strings, an enable flag, a document count and its maximum, with
' Copy and Equals kept in step over those same three fields. All three fields start as
' String.Empty, so a new instance copies and compares without meeting Nothing.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' CSystemBoxConfigurationSetting（コピー：CConfigurationSetting）の説明です
    ''' </summary>
    <XmlType(Namespace:="DataObjectV613.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting
        ''' <summary>
        ''' 有効/無効
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = String.Empty
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>
        ''' ボックス数
        ''' </summary>
        ''' <remarks></remarks>
        Private myNumberOfDocument As String = String.Empty
        Public Property NumberOfDocument() As String
            Set(ByVal value As String)
                myNumberOfDocument = value
            End Set
            Get
                Return myNumberOfDocument
            End Get
        End Property

        ''' <summary>
        ''' MAX数
        ''' </summary>
        ''' <remarks></remarks>
        Private myMaxNumberOfDocument As String = String.Empty
        Public Property MaxNumberOfDocument() As String
            Set(ByVal value As String)
                myMaxNumberOfDocument = value
            End Set
            Get
                Return myMaxNumberOfDocument
            End Get
        End Property

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>ディープコピー</returns>
        ''' <remarks>ディープコピー</remarks>
        Public Function Copy() As CSystemBoxConfigurationSetting
            ' Strings are immutable, so assigning the three values is enough for the copy to be
            ' independent of Me.
            Dim _copy As New CSystemBoxConfigurationSetting
            _copy.Enable = Me.Enable
            _copy.NumberOfDocument = Me.NumberOfDocument
            _copy.MaxNumberOfDocument = Me.MaxNumberOfDocument
            Return _copy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            With objInfo
                ' String.Equals compares the text ordinally and case-sensitively, not the numeric
                ' value: a NumberOfDocument of "10" and one of "010" count as different. A field
                ' set to Nothing on Me throws here, and objInfo must not be Nothing.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.NumberOfDocument.Equals(.NumberOfDocument) Then Return False
                If Not Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
