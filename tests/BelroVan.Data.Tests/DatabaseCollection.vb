Imports Xunit

''' <summary>The tests share the program's one database connection, so they run one at a time.</summary>
<CollectionDefinition("Database", DisableParallelization:=True)>
Public Class DatabaseCollection
End Class
