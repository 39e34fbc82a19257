''' <summary>
''' Holds one shared dictionary from strings to integers, visible across the assembly and null until
''' something assigns it.
''' </summary>
Friend Class StringSwitchCache
	Friend Shared Map As System.Collections.Generic.Dictionary(Of String, Integer)
End Class
