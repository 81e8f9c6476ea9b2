' Describes one user-box feature: whether it is enabled and its document counts, all kept as text
' for XML serialization. Copy duplicates the three strings into a new instance, and Equals
' compares them in order.
Imports System.Xml.Serialization

Namespace Box
    <XmlType(Namespace:="DataObjectV401.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

        ''' <summary>ボックスの機能の有効／無効</summary>
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>設定可能なドキュメント数</summary>
        Private myNumberOfDocument As String = ""
        Public Property NumberOfDocument() As String
            Get
                Return (myNumberOfDocument)
            End Get
            Set(ByVal value As String)
                myNumberOfDocument = value
            End Set
        End Property

        ''' <summary>最大ドキュメント数</summary>
        Private myMaxNumberOfDocument As String = ""
        Public Property MaxNumberOfDocument() As String
            Get
                Return (myMaxNumberOfDocument)
            End Get
            Set(ByVal value As String)
                myMaxNumberOfDocument = value
            End Set
        End Property

        Public Function Copy() As CSystemBoxConfigurationSetting
            Dim ret As New CSystemBoxConfigurationSetting
            With ret
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' Comparison is ordinal text, not numeric: NumberOfDocument "5" against "05" returns False
        ''' even though both mean five. objInfo must not be Nothing, and a property of this instance
        ''' set to Nothing makes this throw when it is reached.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                ElseIf Not Me.NumberOfDocument.Equals(.NumberOfDocument) Then
                    Return (False)
                ElseIf Not Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class
End Namespace
