''' <summary>
''' Each test sends an object through Cross, a serialize, rewind and deserialize round trip in
''' memory, and then checks its members against what was sent. The enum test fixes both the names
''' and the numeric values of the two enums. The last test fixes what unset members arrive as:
''' Message.MessageString arrives as Nothing, while the string members of the other three types
''' arrive as "".
''' </summary>
Public Class MessageTests

	''' <summary>
	''' Sends an object the way the two computers do: BinaryFormatter out, BinaryFormatter in.
	''' </summary>
	Private Shared Function Cross(Of T)(ByVal sent As T) As T
		Using stream As New MemoryStream()
			Dim formatter As New BinaryFormatter()
			formatter.Serialize(stream, sent)
			' Without rewinding, Deserialize would start reading at the end of the stream and
			' fail.
			stream.Position = 0
			' DirectCast throws if the deserialized object is not of type T.
			Return DirectCast(formatter.Deserialize(stream), T)
		End Using
	End Function

	<Fact()> Public Sub MessageCrossesWithEveryMember()
		' Every member is given a value other than its default, so a member lost in transit shows
		' up as a mismatch.
		Dim got = Cross(New Message() With {.Type = Message.MessageTypes.APTestIDRetval, .MessageString = "A-17", .MessageInteger = 42, .MessageBoolean = True})
		Assert.Equal(Message.MessageTypes.APTestIDRetval, got.Type)
		Assert.Equal("A-17", got.MessageString)
		Assert.Equal(42, got.MessageInteger)
		Assert.True(got.MessageBoolean)
	End Sub

	<Fact()> Public Sub ChatMessageCrossesWithEveryMember()
		Dim got = Cross(New ChatMessage() With {.Type = ChatMessage.ChatMessageType.Message, .SenderUniqueID = 7, .SenderName = "Ann", .Message = "hello"})
		Assert.Equal(ChatMessage.ChatMessageType.Message, got.Type)
		Assert.Equal(7, got.SenderUniqueID)
		Assert.Equal("Ann", got.SenderName)
		Assert.Equal("hello", got.Message)
	End Sub

	<Fact()> Public Sub UserMessageCrossesWithEveryMember()
		Dim got = Cross(New UserMessage() With {.SenderUniqueID = 9, .SenderName = "Bob", .Message = "done"})
		Assert.Equal(9, got.SenderUniqueID)
		Assert.Equal("Bob", got.SenderName)
		Assert.Equal("done", got.Message)
	End Sub

	<Fact()> Public Sub ClassroomInfoCrossesWithItsName()
		Assert.Equal("Room 4", Cross(New ClassroomInfo() With {.ClassroomName = "Room 4"}).ClassroomName)
	End Sub

	''' <summary>
	''' Enum values travel as numbers: each name keeps its place, counted from 0.
	''' </summary>
	<Fact()> Public Sub EnumValuesKeepTheirNumbers()
		AssertNumbered(GetType(ChatMessage.ChatMessageType), "Enable", "Disable", "Message", "Clear")
		AssertNumbered(GetType(Message.MessageTypes), "NameRequest", "PositionRequest", "NameAndPositionRequest", "APTestIDRequest", "APTestIDRetval", "LDAP_Username", "LessonInfo", "DisableDriver", "EnableDriver")
	End Sub

	Private Shared Sub AssertNumbered(ByVal enumType As Type, ByVal ParamArray names() As String)
		' The sequences are compared in order, so renaming, inserting or reordering a name fails
		' the test.
		Assert.Equal(names, [Enum].GetNames(enumType))
		' For ChatMessageType this requires Enable=0, Disable=1, Message=2 and Clear=3.
		Assert.Equal(Enumerable.Range(0, names.Length), [Enum].GetValues(enumType).Cast(Of Integer)())
	End Sub

	<Fact()> Public Sub MembersNeverSetArriveWithTheirDefaults()
		Dim lesson = Cross(New Message())
		' NameRequest is value 0, which is what an unset enum member holds.
		Assert.Equal(Message.MessageTypes.NameRequest, lesson.Type)
		Assert.Null(lesson.MessageString)
		Dim chat = Cross(New ChatMessage())
		Assert.Equal(ChatMessage.ChatMessageType.Enable, chat.Type)
		' These members arrive as "" rather than Nothing, unlike Message.MessageString.
		Assert.Equal("", chat.SenderName)
		Assert.Equal("", chat.Message)
		Dim user = Cross(New UserMessage())
		Assert.Equal("", user.SenderName)
		Assert.Equal("", user.Message)
		Assert.Equal("", Cross(New ClassroomInfo()).ClassroomName)
	End Sub

End Class
