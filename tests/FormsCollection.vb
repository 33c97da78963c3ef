Imports Xunit

''' <summary>
''' Tests that show forms share this collection: forms on parallel threads crash Mono's WinForms.
''' </summary>
<CollectionDefinition("Forms", DisableParallelization:=True)>
Public Class FormsCollection
End Class
