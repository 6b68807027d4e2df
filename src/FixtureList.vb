''' <summary>
''' Adds an ordered array of ids to the keyed storage inherited from KeyedCache.
''' </summary>
Public Class FixtureList
	Inherits KeyedCache

	''' <summary>
	''' Kept in ascending order, so GetFixtures returns fixtures sorted by id.
	''' </summary>
	Private _fixtureIds As Integer() = {}


	Public Shared Function FromElement(ByVal element As XmlElement) As FixtureList
		Dim list As New FixtureList()
		For Each game As XmlElement In element.GetElementsByTagName(ProtocolConstants.GameElement)
			list.Add(FixtureRecord.FromElement(game))
		Next
		Return list
	End Function

	Public Overloads Sub Add(ByVal fixture As FixtureRecord)
		' Only a key not yet stored grows the array, so adding a fixture again replaces the stored
		' record without duplicating its id.
		If Me(fixture.Key) Is Nothing Then
			' Count does not yet include the new fixture, so with two stored the array grows to
			' three and the id goes into index 2 before sorting.
			ReDim Preserve _fixtureIds(Count)
			_fixtureIds(Count) = fixture.EntityId
			Array.Sort(_fixtureIds)
		End If
		MyBase.Add(fixture)
	End Sub

	Public Function GetFixtures() As FixtureRecord()
		' Each id is looked up by its string form, which is the key FixtureRecord gives itself.
		Return Array.ConvertAll(_fixtureIds, Function(id) DirectCast(Me(CStr(id)), FixtureRecord))
	End Function

End Class
