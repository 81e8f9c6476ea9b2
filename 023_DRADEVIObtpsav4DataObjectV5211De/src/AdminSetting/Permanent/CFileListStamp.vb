' Wraps the registered file stamp list for the file list stamp setting, with Copy and Equals
' passing straight through to the list's own Copy and Equals.
Namespace AdminSetting.Permanent

	''' <summary>
	''' [ファイルリスト捺印]クラス
	''' </summary>
    Public Class CFileListStamp

#Region " Generic Functions "
        '-------------------------------------------------------
        ' Purpose:	コピーを作成する
        ' Inputs:	void
        ' Outputs:  オブジェクト
        '--------------------------------------------------------
        Public Function Copy() As CFileListStamp
            Dim objInfo As New CFileListStamp()
            With objInfo

                ' Replaces the list that the field initializer gave the new object with whatever
                ' the source list's Copy returns.
                .RegistFileStampList = Me.RegistFileStampList.Copy

            End With
            Return objInfo
        End Function

        '-------------------------------------------------------
        ' Purpose:	比較
        ' Inputs:	比較対象のオブジェクト
        ' Outputs:  結果
        '--------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            With objInfo
                ' Throws NullReferenceException if objInfo is Nothing; otherwise the result is
                ' exactly what the list's Equals reports.
                If Not Me.RegistFileStampList.Equals(.RegistFileStampList) Then Return False
            End With
            Return True
        End Function
#End Region

#Region " プロパティ "
		Public Property RegistFileStampList() As Parameter.CRegistFileStampList
			Set(ByVal value As Parameter.CRegistFileStampList)
				mystrRegistFileStampList = value
			End Set
			Get
				Return mystrRegistFileStampList
			End Get
		End Property
        ''' <summary>
        ''' Initialized inline, so every constructed object has a list and needs no Nothing check
        ''' unless Nothing is assigned later.
        ''' </summary>
        Private mystrRegistFileStampList As New Parameter.CRegistFileStampList

#End Region
    End Class
End Namespace
