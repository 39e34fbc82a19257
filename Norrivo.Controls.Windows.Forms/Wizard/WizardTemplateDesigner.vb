Imports System.ComponentModel.Design

Namespace Wizard

	''' <summary>
	''' Design-time designer for Wizard. It adds verbs to add, remove and retype pages, lets mouse
	''' clicks reach the button bar, and repaints the wizard when page selection changes.
	''' </summary>
	Public Class WizardTemplateDesigner
		Inherits System.Windows.Forms.Design.ControlDesigner

		Private m_WizardControl As Wizard = Nothing

		Private m_Verbs As DesignerVerbCollection = Nothing

		''' <summary>
		''' Holds whether a page was selected at the last selection change, so the handler can skip
		''' repaints when no page is or was selected.
		''' </summary>
		Private m_bisOld As Boolean

		Public Sub New()
			MyBase.New()

			m_Verbs = New DesignerVerbCollection()

		End Sub

		Public Overrides Sub Initialize(ByVal component As System.ComponentModel.IComponent)
			MyBase.Initialize(component)

			' Any failure here is swallowed so the designer still loads, possibly without verbs or
			' selection tracking.
			Try
				'selection service
				Dim ss As ISelectionService = CType(GetService(GetType(ISelectionService)), ISelectionService)
				AddHandler ss.SelectionChanged, AddressOf OnServiceSelectionChange

				m_WizardControl = CType(component, Wizard)

				'designer verbs
				Verbs.Add(New DesignerVerb("&Add Wizard External Page", AddressOf OnAddCommandEXT))
				' Keep these five in this order. The Verbs getter enables and disables entries 2
				' and 3 by index, and those must stay Remove and Change.
				Verbs.Add(New DesignerVerb("&Add Wizard Internal Page", AddressOf OnAddCommand))
				Verbs.Add(New DesignerVerb("&Remove Selected Wizard Page", AddressOf OnRemoveCommand))
				Verbs.Add(New DesignerVerb("&Change Selected Page Type", AddressOf OnChangePageType))
				Verbs.Add(New DesignerVerb("&About", AddressOf OnShowAbout))

			Catch ex As Exception

			End Try
		End Sub

		''' <summary>
		''' The point arrives in screen coordinates. Returning True passes the mouse to the control
		''' itself, so the wizard's buttons can be clicked in the designer. Anywhere else the
		''' designer keeps its normal selection and dragging.
		''' </summary>
		Protected Overrides Function GetHitTest(ByVal point As System.Drawing.Point) As Boolean

			Dim kb As Global.ComponentFactory.Krypton.Toolkit.KryptonButton = Me.m_WizardControl.TableLayoutPanel1.GetChildAtPoint(Me.m_WizardControl.ButtonPanel.PointToClient(point))
			If Not kb Is Nothing Then
				Return True
			End If
			Return False
		End Function

		Private Sub OnServiceSelectionChange(ByVal sender As Object, ByVal e As System.EventArgs)

			Try
				Dim iss As ISelectionService = CType(GetService(GetType(ISelectionService)), ISelectionService)
				Dim bIsSelected As Boolean = False
				If iss Is Nothing Then Exit Sub
				For Each TabPage As WizardPage In m_WizardControl.Pages
					If iss.GetComponentSelected(TabPage) Then
						bIsSelected = True
					End If
				Next
				' Repaint when selection moves onto or off the pages, and on every change while a
				' page stays selected. A change with no page selected before or after causes no
				' repaint.
				If m_bisOld <> bIsSelected OrElse bIsSelected = True Then
					m_bisOld = bIsSelected
					Me.m_WizardControl.Invalidate()
				End If

			Catch ex As Exception
				Throw ex
			End Try
		End Sub

		''' <summary>
		''' Adds an exterior-style page inside one designer transaction, so a single Undo removes
		''' it.
		''' </summary>
		Friend Sub OnAddCommandEXT(ByVal sender As Object, ByVal e As System.EventArgs)

			Try
				Dim host As IDesignerHost = CType(GetService(GetType(IDesignerHost)), IDesignerHost)
				Dim iInt As Integer
				Dim page As WizardPage
				Dim sName As String
				' The IComponentChangeService minitors component changes of the designed IComponent.
				' it is used for change notifications and to raise ComponentChanging and
				' ComponentChanged events. For a complete list of these events, see the
				' MSDN documentation for IComponentChangeService.
				Dim ccs As IComponentChangeService = CType(GetService(GetType(IComponentChangeService)), IComponentChangeService)
				Dim dt As DesignerTransaction = host.CreateTransaction("Add Item")


				' notify change service that we are about to change this component.
				' see MSDN for more information about the OnComponentChanging event.
				ccs.OnComponentChanging(m_WizardControl, Nothing)

				' CREATE the component using the designer host. Normally this is the only way you should
				' create components at design-time. If you use the Add() method on the Container directly
				' no form editor support will be enabled.

				page = CType(host.CreateComponent(GetType(WizardPage)), WizardPage)

				sName = "New Tab Item "
				iInt = 1
				While ContainsWizardPage(sName & iInt.ToString)
					' With "New Tab Item 1" and "New Tab Item 2" taken, the new page gets "New Tab Item 3".
					iInt += 1
				End While

				' This is the only difference from OnAddCommand. WizardPage itself defaults to
				' interior.
				page.PageStyle = PageStyle.eWPS_Exterior

				page.Text = sName & iInt.ToString
				m_WizardControl.Pages.Add(page)

				'page needs to be set to fill the space
				page.Dock = DockStyle.Fill
				'set the parent of the control to the container
				page.Parent = m_WizardControl.PanelContainer

				' notify the change service that the change was completed.
				ccs.OnComponentChanged(m_WizardControl, Nothing, Nothing, Nothing)
				' Commit only after OnComponentChanged, so the whole add is recorded as one undo
				' unit.
				dt.Commit()

				' Invalidate(True) repaints the child controls as well.
				m_WizardControl.Invalidate(True)
				m_WizardControl.UpdateDesignTimeComponents()
			Catch ex As Exception
				Throw ex
			End Try
		End Sub

		''' <summary>
		''' Toggles CurrentPage between interior and exterior. When no page is current, nothing
		''' changes but the wizard still repaints.
		''' </summary>
		Friend Sub OnChangePageType(ByVal sender As Object, ByVal e As System.EventArgs)
			Try
				Dim host As IDesignerHost = CType(GetService(GetType(IDesignerHost)), IDesignerHost)
				Dim page As WizardPage
				' The IComponentChangeService minitors component changes of the designed IComponent.
				' it is used for change notifications and to raise ComponentChanging and
				' ComponentChanged events. For a complete list of these events, see the
				' MSDN documentation for IComponentChangeService.
				Dim ccs As IComponentChangeService = CType(GetService(GetType(IComponentChangeService)), IComponentChangeService)
				Dim dt As DesignerTransaction = host.CreateTransaction("Add Item")

				page = m_WizardControl.CurrentPage

				If Not page Is Nothing Then

					' notify change service that we are about to change this component.
					' see MSDN for more information about the OnComponentChanging event.
					ccs.OnComponentChanging(m_WizardControl.CurrentPage, Nothing)

					If page.PageStyle = PageStyle.eWPS_Exterior Then
						page.PageStyle = PageStyle.eWPS_Interior
					Else
						page.PageStyle = PageStyle.eWPS_Exterior
					End If


					' notify the change service that the change was completed.
					ccs.OnComponentChanged(m_WizardControl.CurrentPage, Nothing, Nothing, Nothing)
					dt.Commit()
					m_WizardControl.CurrentPage.Invalidate(True)
				Else
					' With no current page nothing changed, so the transaction is cancelled.
					dt.Cancel()
				End If
				m_WizardControl.Invalidate(True)
				m_WizardControl.UpdateDesignTimeComponents()
			Catch ex As Exception
				' With no pages, the error is reported as "no Pages to change" instead of the
				' exception text.
				If m_WizardControl.Pages.Count > 0 Then
					MsgBox(ex.Source & ":" & ex.Message, MsgBoxStyle.Information, Application.ProductName)
				Else
					MsgBox("There are no Pages to change!", MsgBoxStyle.Information, Application.ProductName)
				End If
			End Try
		End Sub

		''' <summary>
		''' Same as OnAddCommandEXT, except the new page keeps WizardPage's default interior style.
		''' </summary>
		Friend Sub OnAddCommand(ByVal sender As Object, ByVal e As System.EventArgs)
			Try
				Dim host As IDesignerHost = CType(GetService(GetType(IDesignerHost)), IDesignerHost)
				Dim iInt As Integer
				Dim page As WizardPage
				Dim sName As String
				' The IComponentChangeService minitors component changes of the designed IComponent.
				' it is used for change notifications and to raise ComponentChanging and
				' ComponentChanged events. For a complete list of these events, see the
				' MSDN documentation for IComponentChangeService.
				Dim ccs As IComponentChangeService = CType(GetService(GetType(IComponentChangeService)), IComponentChangeService)
				Dim dt As DesignerTransaction = host.CreateTransaction("Add Item")


				' notify change service that we are about to change this component.
				' see MSDN for more information about the OnComponentChanging event.
				ccs.OnComponentChanging(m_WizardControl, Nothing)

				' CREATE the component using the designer host. Normally this is the only way you should
				' create components at design-time. If you use the Add() method on the Container directly
				' no form editor support will be enabled.

				page = CType(host.CreateComponent(GetType(WizardPage)), WizardPage)

				sName = "New Tab Item "
				iInt = 1
				While ContainsWizardPage(sName & iInt.ToString)
					iInt += 1
				End While

				page.Text = sName & iInt.ToString
				m_WizardControl.Pages.Add(page)

				'page needs to be set to fill the space
				page.Dock = DockStyle.Fill
				'set the parent of the control to the container
				page.Parent = m_WizardControl.PanelContainer

				' notify the change service that the change was completed.
				ccs.OnComponentChanged(m_WizardControl, Nothing, Nothing, Nothing)
				dt.Commit()

				m_WizardControl.Invalidate(True)
				m_WizardControl.UpdateDesignTimeComponents()
			Catch ex As Exception
				Throw ex
			End Try
		End Sub


		''' <summary>
		''' Exact comparison on each page's Text, not on HeaderCaption. Returns False while no
		''' wizard is bound.
		''' </summary>
		Public Function ContainsWizardPage(ByVal name As String) As Boolean
			' Check whether or not the WizardControl contains a page with a given name.
			If m_WizardControl Is Nothing Then
				Return False
			End If
			For Each p As WizardPage In m_WizardControl.Pages
				If p.Text = name Then
					Return True
				End If
			Next
			Return False
		End Function

		Friend Sub OnRemoveCommand(ByVal sender As Object, ByVal e As System.EventArgs)
			Try
				Dim host As IDesignerHost = CType(GetService(GetType(IDesignerHost)), IDesignerHost)
				Dim page As WizardPage
				' The IComponentChangeService minitors component changes of the designed IComponent.
				' it is used for change notifications and to raise ComponentChanging and
				' ComponentChanged events. For a complete list of these events, see the
				' MSDN documentation for IComponentChangeService.
				Dim ccs As IComponentChangeService = CType(GetService(GetType(IComponentChangeService)), IComponentChangeService)
				Dim iss As ISelectionService = CType(GetService(GetType(ISelectionService)), ISelectionService)

				' Remove acts on SelectedPane, while the type change acts on CurrentPage.
				page = m_WizardControl.SelectedPane

				If page Is Nothing Then
					MsgBox("WizardTemplate: OnRemoveCommand: Nothing")
					Exit Sub
				End If

				' INITIATE a transaction on the designer host. This allows us to remove
				' components and Undo all changes in a single stroke
				Dim dt As DesignerTransaction = host.CreateTransaction("Delete Item")

				' notify change service that we are about to change this component.
				' see MSDN for more information about the OnComponentChanging event.
				ccs.OnComponentChanging(m_WizardControl, Nothing)

				'remove the tabpage
				m_WizardControl.Pages.Remove(page)

				' The page leaves Pages first and is then destroyed through the host, so it also
				' leaves the container and the generated code. Both steps sit in one transaction
				' for one Undo.
				host.DestroyComponent(page)

				' notify the change service that the change was completed.
				ccs.OnComponentChanged(m_WizardControl, Nothing, Nothing, Nothing)

				'commit the transaction
				dt.Commit()

				' DisplayCurrentPage runs only when at least one page remains.
				If m_WizardControl.Pages.Count > 0 Then
					m_WizardControl.DisplayCurrentPage()
				End If
			Catch ex As Exception
				If m_WizardControl.Pages.Count > 0 Then
					MsgBox(ex.Source & ":" & ex.Message, MsgBoxStyle.Information, Application.ProductName)
				Else
					MsgBox("There are no Pages to remove!", MsgBoxStyle.Information, Application.ProductName)
				End If
			End Try

		End Sub

		Protected Sub OnShowAbout(ByVal sender As Object, ByVal e As System.EventArgs)

		End Sub

		' associate the pages with the wizard in the designer

		Public Overrides ReadOnly Property AssociatedComponents() As System.Collections.ICollection
			Get
				' Pages are returned as associated components, so designer copy and drag
				' operations on the wizard carry its pages along.
				Return Me.m_WizardControl.Pages
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisibleAttribute(True)> _
		Public Overrides ReadOnly Property Verbs() As System.ComponentModel.Design.DesignerVerbCollection
			Get
				'enable/disable remove and change page menu options
				Try
					' Remove and Change are enabled only while InternalItemCount is nonzero. While
					' Initialize is still adding the first verbs, the indexing throws. The
					' exception is swallowed and the collection is returned as is.
					If m_WizardControl.InternalItemCount = 0 Then
						Me.m_Verbs(2).Enabled = False
						Me.m_Verbs(3).Enabled = False
					Else
						Me.m_Verbs(3).Enabled = True
						Me.m_Verbs(2).Enabled = True
					End If
				Catch ex As Exception
				End Try
				Return Me.m_Verbs
			End Get
		End Property
	End Class
  
End Namespace
