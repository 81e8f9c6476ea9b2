' Holds one suffix entry as an index string and suffix text, together with an EEditFlag edit
' state. Copy carries all three members, but Equals compares only Index and Suffix, so edit state
' never affects equality. IsEdited and IsError map the flag onto yes/no answers that
' CSuffixSettingCollection combines over its items.
Imports Microsoft.VisualBasic
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' AdminSetting用用 接尾語
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
	Public Class CSuffixSetting
		''' <summary>
		''' Kept as a string, so Equals treats "1" and "01" as different indexes.
		''' </summary>
		Private myIndex As String = ""
		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set(ByVal Value As String)
				myIndex = Value
			End Set
		End Property

        Private mySuffix As String = ""
        Public Property Suffix() As String
            Get
                Return mySuffix
            End Get
            Set(ByVal Value As String)
                mySuffix = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as NotRegistered, which counts as neither edited nor an error.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ''' <summary>
        ''' 編集 フラグ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

#Region "複写処理"
        ''' <summary>
        ''' 複写処理
        ''' </summary>
        ''' <returns>複写された自身のクローン</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSuffixSetting
            Dim tmp As CSuffixSetting = New CSuffixSetting()
            With tmp
                .Index = Me.Index
                .Suffix = Me.Suffix
                .EditFlag = Me.EditFlag
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容一致 False:内容不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSuffixSetting) As Boolean

            ' A Nothing argument raises NullReferenceException at the first member read. String
            ' comparison is ordinal and case-sensitive, so suffixes "_A" and "_a" differ.
            With objInfo
                If (Not (Me.Index).Equals(.Index)) Then Return False
                If (Not (Me.Suffix).Equals(.Suffix)) Then Return False
            End With

            Return True

        End Function
#End Region

        ''' <summary>
        ''' 編集されているかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Modified, Appended and Deleted count as edited. Any value outside both Case lists
            ' leaves the default result, False.
            Select Case Me.EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return (True)
                Case EEditFlag.Registered, EEditFlag.NotRegistered, EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate
                    Return (False)
            End Select
        End Function

        ''' <summary>
        ''' エラーかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error states return True. Any value outside both Case lists leaves the
            ' default result, False.
            Select Case Me.EditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return (True)
                Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Deleted, _
                     EEditFlag.NotRegistered, EEditFlag.Appended
                    Return (False)
            End Select
        End Function

        ''' <summary>
        ''' データのクリア
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearData()
            ' Clears only the text. Index and EditFlag are kept, so IsEdited and IsError give the
            ' same answers after the call.
            Me.Suffix = ""
        End Sub

    End Class
End Namespace
