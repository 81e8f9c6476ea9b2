' Keeps an enable flag and a name as strings for XmlSerializer under the type name Bonjour, plus a
' Boolean view of the flag that stays out of the XML. The flag is text "True" or "False",
' converted both ways by Visual Basic's implicit String/Boolean conversion in IsEnable. Copy and
' Equals cover only the two serialized strings.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Bonjour")> _
    Public Class CBonjour

#Region "変数"
        Private myEnable As String
        Private myBonjourName As String

#End Region

#Region "プロパティ"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Public Property BonjourName() As String
            Get
                Return Me.myBonjourName
            End Get
            Set(ByVal value As String)
                Me.myBonjourName = value
            End Set
        End Property
#End Region

#Region "追加プロパティ"
        ''' <summary>
        ''' XmlIgnore keeps this from being written as a second element; it reads and writes the
        ''' same field as Enable.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' "True" or "False" in any case, or numeric text such as "0", convert; any other
                ' text, "" included, raises InvalidCastException.
                Return Me.myEnable
            End Get
            Set(ByVal value As Boolean)
                ' Stores the text "True" or "False".
                Me.myEnable = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        Public Sub New()
            Me.myEnable = "False"
            Me.myBonjourName = ""
        End Sub
#End Region

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CBonjour
            Dim obj As New CBonjour
            With obj
                .Enable = Me.Enable
                .BonjourName = Me.BonjourName
            End With
            Return obj
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBonjour) As Boolean
            With objInfo
                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                'BonjourName
                If Not Me.BonjourName.Equals(.BonjourName) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
