' Stores the Bonjour enable flag and name as serialisable text, with Copy and a typed Equals over
' both fields. The flag is kept as "True" or "False". The XML-ignored IsEnable converts that same
' field to and from Boolean, so the serializer writes only the Enable text, and any change made
' through IsEnable shows up there.
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' Bonjour設定情報
    ''' </summary>
    <XmlType(TypeName:="Bonjour")> _
    Public Class CBonjour

        ''' <summary>
        ''' 有効
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Bonjour名称
        ''' </summary>
        Private myBonjourName As String = ""

        '   Propertyの定義 
        ''' <summary>
        ''' 有効
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Bonjour名称
        ''' </summary>
        Public Property BonjourName() As String
            Get
                Return myBonjourName
            End Get
            Set(ByVal value As String)
                myBonjourName = value
            End Set
        End Property

        ''' <summary>
        ''' Overloadsコンストラクタ
        ''' </summary>
        Public Sub New()
            '有効
            myEnable = "False"
            'Bonjour名称
            myBonjourName = ""
        End Sub

        ''' <summary>
        ''' Copyメソッド
        ''' </summary>
        ''' <returns>CBonjourインスタンス</returns>
        Public Function Copy() As CBonjour
            ' The two assignments overwrite the constructor defaults of the new object. Because
            ' strings are immutable, the copy shares no changeable state with the source.
            Dim neworg As New CBonjour
            With neworg
                .Enable = Me.Enable
                .BonjourName = Me.BonjourName
            End With
            Return neworg
        End Function

        ''' <summary>
        ''' Equalsメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CBonjour) As Boolean
            ' Stops at the first mismatch, with ordinal, case-sensitive comparison. objInfo and
            ' both fields on each side must be non-Nothing, or a NullReferenceException is thrown.
            ' The inherited Object.Equals still handles calls made through an Object reference.
            With objInfo
                '有効
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                'Bonjour名称
                If Not Me.BonjourName.Equals(.BonjourName) Then
                    Return False
                End If
            End With
            Return True
        End Function


        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool reads "True" or "False" in any case, and numeric text. Any other text,
                ' including an empty string, throws InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr stores "True" or "False", so a value set here reads back the same through
                ' the getter.
                Me.myEnable = CStr(value)
            End Set
        End Property

    End Class

End Namespace
