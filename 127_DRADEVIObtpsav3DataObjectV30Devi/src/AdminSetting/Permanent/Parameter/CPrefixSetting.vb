' Represents one numbered prefix entry together with an edit-state flag taken from EEditFlag.
' IsEdited and IsError map that flag onto two yes-or-no questions, which CPrefixSettingCollection
' asks of each entry. Copy carries the flag across, but Equals ignores it and looks only at the
' stored text. ClearData blanks the prefix text and leaves the index and flag as they were.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPrefixSetting
        Private myIndex As String = ""
        Private myPrefix As String = ""
        ''' <summary>
        ''' The flag starts as NotRegistered. That value is in neither case list below, so a new
        ''' entry reports IsEdited False and IsError False.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        ''' <summary>
        ''' Index
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Prefix
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Prefix() As String
            Get
                Return Me.myPrefix
            End Get
            Set(ByVal Value As String)
                Me.myPrefix = Value
            End Set
        End Property

        ''' <summary>
        ''' EditFlag
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

        ''' <summary>Copy用コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrefixSetting
            Dim tmpInfo As New CPrefixSetting
            With tmpInfo
                .Index = Me.Index
                .Prefix = Me.Prefix
                ' The edit state is copied too, so a copy of a Modified entry is still reported by
                ' IsEdited.
                .EditFlag = Me.EditFlag
            End With
            Return tmpInfo
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrefixSetting) As Boolean
            With objInfo
                ' Only Index and Prefix take part in the comparison; EditFlag does not. An entry
                ' marked Modified therefore equals a NotRegistered one with the same Index and
                ' Prefix.
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.Prefix.Equals(.Prefix) = False Then Return False
            End With
            Return True
        End Function

        Public Function IsEdited() As Boolean
            ' Modified, Appended and Deleted count as edited. Every other flag value, including
            ' NotRegistered and the error states, returns False.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified _
                , EEditFlag.Appended _
                , EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate count as errors. Every other value returns False, so an
            ' entry can be neither edited nor in error.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError _
                , EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Sub ClearData()
            ' Only Prefix is cleared. Index keeps the entry's position, and EditFlag is not
            ' changed, so IsEdited and IsError give the same answers after the call.
            Me.Prefix = ""
        End Sub

    End Class

End Namespace
