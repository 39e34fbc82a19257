Partial Class LDAPSync
	Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

End Class
