Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
	''' <summary>
	''' ストレージ情報
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV61.Device.AdminInfo.Storage")> _
    Public Class CStorageInf

		''' <summary>
		''' ストレージ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private myStorage As CStorage

		''' <summary>
		''' ストレージ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Storage() As CStorage
			Set(ByVal Value As CStorage)
				myStorage = Value
			End Set
			Get
                Return myStorage
            End Get
        End Property

		''' <summary>
		''' ハードディスク情報リスト
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private myHardDiskList As CHardDiskList
		''' <summary>
		''' ハードディスク情報リスト
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property HardDiskList() As CHardDiskList
			Set(ByVal Value As CHardDiskList)
				myHardDiskList = Value
			End Set
            Get
                Return myHardDiskList
            End Get
        End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
            ' Both members start as new objects, so Copy and Equals can call into them without
            ' null checks.
            myStorage = New CStorage
            myHardDiskList = New CHardDiskList
        End Sub

		''' <summary>
		''' データコピーを行う
		''' </summary>
		''' <returns></returns>
		''' <remarks>ディープコピーを行う</remarks>
        Public Function Copy() As CStorageInf
            ' The default members created by the constructor are replaced below with copies of
            ' this object's members.
            Dim objTargetStorageInf As CStorageInf = New CStorageInf

            With objTargetStorageInf

                ' A member set to Nothing makes its Copy call throw NullReferenceException.
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy

            End With

            Copy = objTargetStorageInf
        End Function

		''' <summary>
		''' データが全てcompareDataと同じか比べる
		''' </summary>
		''' <param name="objInfo">比べる相手</param>
		''' <returns>true: 同じ false: 異なる</returns>
		''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean

            ' If objInfo is Nothing, reading its members throws NullReferenceException instead of
            ' returning False.
            With objInfo
                ' Storage is checked first, and a difference there returns False without comparing
                ' the hard disk list.
                If Me.Storage.Equals(.Storage) = False Then Return False
                If Me.HardDiskList.Equals(.HardDiskList) = False Then Return False
            End With

            Return True

        End Function

    End Class

End Namespace
