' Holds one virtual comic's name, directory, VirtualType and new flag as a plain mutable object.
' The constructor fills the name and directory, while VirtualType starts as Unknown and IsNew
' starts as False.
Namespace Types
	Friend Class VirtualComic
		Private _name As String = ""
		Public Property Name() As String
			Get
				Return _name
			End Get
			Set(value As String)
				_name = value
			End Set
		End Property

		Private _directory As String = ""
		Public Property Directory() As String
			Get
				Return _directory
			End Get
			Set(value As String)
				_directory = value
			End Set
		End Property

		Public Property VirtualType() As Enumeration.VirtualType
			Get
				Return m_VirtualType
			End Get
			Set(value As Enumeration.VirtualType)
				m_VirtualType = value
			End Set
		End Property
		Private m_VirtualType As Enumeration.VirtualType = Enumeration.VirtualType.Unknown

		Private _isNew As Boolean
		Public Property IsNew() As Boolean
			Get
				Return _isNew
			End Get
			Set(value As Boolean)
				_isNew = value
			End Set
		End Property

		''' <summary>
		''' The path argument is stored as Directory. Passing Nothing replaces the empty-string
		''' initializer with Nothing.
		''' </summary>
		Public Sub New(name As String, path As String)
			Me.Name = name
			Me.Directory = path
		End Sub
	End Class
End Namespace
