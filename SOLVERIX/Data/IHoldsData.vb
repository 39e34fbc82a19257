' Contract for objects that expose their data as a DataTable through a read-only property; the
' table's rows can still be changed.
Option Explicit On
Option Strict On

Imports SOLVERIX.Core.ClassAttributes

Imports System.Data
Imports SOLVERIX.Core.Extensions.PersistedCacheProvider
Imports SOLVERIX.Core.BaseClasses
Imports SOLVERIX.Core.Structure


Namespace Data

	Public Interface IHoldsData

		ReadOnly Property Data As DataTable


	End Interface


End Namespace
