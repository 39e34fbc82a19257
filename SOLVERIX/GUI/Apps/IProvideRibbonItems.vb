' Contract for objects that supply a Krypton ribbon control to host their items.
Imports ComponentFactory.Krypton.Ribbon

Namespace GUI.Apps


    Public Interface IProvideRibbonItems

        ReadOnly Property Ribbon() As KryptonRibbon


	End Interface

End Namespace
