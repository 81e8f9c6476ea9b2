' Holds the with-print switch as "On"/"Off" text in an XML-serializable object typed WithPrint.
' Enable is what the serializer writes. IsEnable, excluded from XML, maps the same field to a
' Boolean. SetDefault returns the field to "Off", the value it starts with, and Copy and Equals
' work on that one string.
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' ウィズプリント
    ''' </summary>
    <XmlType("WithPrint")> _
    Public Class CWithPrint

        ''' <summary>
        ''' ON/OFF 有効 オフ
        ''' </summary>
        Public Const ComOnOffEnabledOff As String = "Off"
        ''' <summary>
        ''' ON/OFF 有効 オン
        ''' </summary>
        Public Const ComOnOffEnabledOn As String = "On"

        ''' <summary>ウィズプリント有効否</summary>
        Private myEnable As String = ComOnOffEnabledOff

        ''' <summary>ウィズプリント有効否</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        '''  Copy機能
        ''' </summary>
        Public Function Copy() As CWithPrint
            ' オブジェクト生成
            Dim objInstance As New CWithPrint()
            With objInstance
                .Enable = Me.Enable
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' オブジェクトの値を比較する処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
            Dim workObjInfo As CWithPrint
            workObjInfo = objInfo
            ' Ordinal text comparison: "on" and "On" differ here, although IsEnable reads "on" as
            ' False.
            If (Not Me.Enable.Equals(workObjInfo.Enable)) Then
                Return False
            End If
            Return True
        End Function

        Public Sub SetDefault()
            myEnable = ComOnOffEnabledOff
        End Sub

        <XmlIgnore()> _
            Public Property IsEnable() As Boolean
            Get
                ' Only exact "On" reads as True; any other text, including an empty string, reads
                ' as False.
                If Me.myEnable = ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writing always stores one of the two constants, so text set through IsEnable is
                ' always "On" or "Off".
                If value Then
                    Me.myEnable = ComOnOffEnabledOn
                Else
                    Me.myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property
    End Class

End Namespace
