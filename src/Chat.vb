''' <summary>
''' Holds chat data in two serializable classes with no logic of their own. ChatMessage pairs a
''' ChatMessageType with a sender's ID, name and text. UserMessage carries the same sender fields
''' and text without a type. Each property only reads or writes its backing field.
''' </summary>
<Serializable()> Public Class ChatMessage

	''' <summary>
	''' Enable is fixed at 0 and the rest count up, giving Disable 1, Message 2 and Clear 3;
	''' inserting a member earlier shifts those values.
	''' </summary>
	Public Enum ChatMessageType
		Enable = 0
		Disable
		Message
		Clear
	End Enum

	Private m_Type As ChatMessageType
	''' <summary>
	''' Defaults to 0 when never set.
	''' </summary>
	Private m_iUniqueID As Integer
	Private m_sMessage As String = String.Empty
	Private m_sName As String = String.Empty

	'Getset accessors
	Public Property Type() As ChatMessageType
		Get
			Return Me.m_Type
		End Get
		Set(ByVal value As ChatMessageType)
			Me.m_Type = value
		End Set
	End Property

	Public Property SenderUniqueID() As Integer
		Get
			Return Me.m_iUniqueID
		End Get
		Set(ByVal value As Integer)
			Me.m_iUniqueID = value
		End Set
	End Property

	Public Property SenderName() As String
		Get
			Return Me.m_sName
		End Get
		Set(ByVal value As String)
			Me.m_sName = value
		End Set
	End Property

	Public Property Message() As String
		Get
			Return Me.m_sMessage
		End Get
		Set(ByVal value As String)
			Me.m_sMessage = value
		End Set
	End Property

End Class

<Serializable()> Public Class UserMessage
	Private m_iUniqueID As Integer
	Private m_sMessage As String = String.Empty
	Private m_sName As String = String.Empty

	'Getset accessors
	Public Property SenderUniqueID() As Integer
		Get
			Return Me.m_iUniqueID
		End Get
		Set(ByVal value As Integer)
			Me.m_iUniqueID = value
		End Set
	End Property

	Public Property SenderName() As String
		Get
			Return Me.m_sName
		End Get
		Set(ByVal value As String)
			Me.m_sName = value
		End Set
	End Property

	Public Property Message() As String
		Get
			Return Me.m_sMessage
		End Get
		Set(ByVal value As String)
			Me.m_sMessage = value
		End Set
	End Property

End Class
