''' <summary>
''' Keeps one shared FixtureList that any code may read or replace.
''' </summary>
Public Class FixtureStore

	Public Shared Fixtures As FixtureList

End Class
