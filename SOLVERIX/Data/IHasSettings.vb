' Contract for objects holding a Settings instance, with an IsLoading flag kept out of XML
' serialization and hooks for before saving and after loading.
Option Explicit On
Option Strict On

Imports SOLVERIX.Core.ClassAttributes

Imports SOLVERIX.Core.Structure

Namespace Data
	Public Interface IHasSettings

		Property Settings() As SOLVERIX.Core.Structure.Settings

		<System.Xml.Serialization.XmlIgnore()> _
		Property IsLoading() As Boolean

		Sub OnSOLVERIX_PrepareSaving(ByVal e As EventArgs)
		Sub OnSOLVERIX_SettingsLoaded(ByVal e As EventArgs)


	End Interface
End Namespace
