''' <summary>
''' The module globals of 002 are shared by every test that touches them: one at a time.
''' </summary>
<CollectionDefinition("PrivoVia globals", DisableParallelization:=True)>
Public Class PrivoViaGlobalsCollection
End Class
