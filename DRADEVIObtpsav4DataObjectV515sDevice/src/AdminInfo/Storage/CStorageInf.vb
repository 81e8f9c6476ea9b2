' Pairs the RAM-based CStorage with a separate hard-disk list and gives the pair the same Copy and
' Equals pattern, delegating to each part. The constructor creates both parts, and Copy and Equals
' rely on that because they dereference them without checks.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
	<XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.Storage")> _
	Public Class CStorageInf

		Private myStorage As CStorage
        Private myHardDiskList As CHardDiskList

        ''' <summary>
        ''' 2010.11.09 メソッドを追加
        ''' </summary>
        ''' <param name="objInfo">Object info.</param>
        ''' <returns>True is equal; otherwise, false</returns>
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                ' Storage is compared first, and a mismatch there returns before the hard-disk
                ' lists are looked at.
                If Not Me.Storage.Equals(.Storage) Then
                    Return False
                End If

                If Not HardDiskList.Equals(.HardDiskList) Then
                    Return False
                End If
                Return True
            End With
        End Function

        ''' <summary>
        ''' 2010.11.09 メソッドを追加
        ''' </summary>
        Public Function Copy() As CStorageInf
            ' Assigning to the function name sets its return value. The defaults built by the
            ' constructor are then replaced by copies of this object's parts.
            Copy = New CStorageInf()
            With Copy
                .Storage = Me.Storage.Copy
                .HardDiskList = HardDiskList.Copy()
            End With
        End Function

		Public Sub New()
			myStorage = New CStorage()
            myHardDiskList = New CHardDiskList()
		End Sub

		Public Property Storage() As CStorage
			Get
				Return myStorage
			End Get
			Set(ByVal value As CStorage)
				myStorage = value
			End Set
		End Property

        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal value As CHardDiskList)
                myHardDiskList = value
            End Set
        End Property
	End Class
End Namespace
