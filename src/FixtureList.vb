''' <summary>
''' Adds an ordered array of ids to the keyed storage inherited from KeyedCache.
''' </summary>
Public Class FixtureList
	Inherits KeyedCache

	Private _fixtureIds As Integer()

End Class
