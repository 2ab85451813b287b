Namespace Com.Forms
	''' <summary>
	''' TabControl whose tab headers can be dragged with the left mouse button and dropped onto
	''' another header of this control, where DropOpe rebuilds the page order and DragDrop2 then
	''' reports the source and target pages.
	''' </summary>
	Public Class DDTabControl
		Inherits System.Windows.Forms.TabControl

		Public Sub New()
			MyBase.New()
		End Sub

		' A delegate field, not an event: an event's delegate cannot return the Boolean that OnDragOver reads.
		Public DragOver2Event As DragOverEventHandler2
		''' <summary>
		''' Raised only after DropOpe has rebuilt TabPages, so handlers already see the new order.
		''' </summary>
		Public Event DragDrop2 As DragDropEventHandler2

		Public Delegate Function DragOverEventHandler2(ByVal srcTp As System.Windows.Forms.TabPage, ByVal dstTp As System.Windows.Forms.TabPage) As Boolean
		Public Delegate Sub DragDropEventHandler2(ByVal srcTp As System.Windows.Forms.TabPage, ByVal dstTp As System.Windows.Forms.TabPage)

		''' <summary>
		''' Checked only in OnMouseDown. False stops this control starting drags, but it still
		''' accepts drops that carry the allowed page type.
		''' </summary>
		Public Property AllowDD() As Boolean
			Get
				Return eAllowDD
			End Get
			Set(ByVal Value As Boolean)
				eAllowDD = Value
			End Set
		End Property

		''' <summary>
		''' Data format that OnDragOver and OnDragDrop look for in the drag data. The default,
		''' TabPage, is the type of the object OnMouseDown hands to DoDragDrop.
		''' </summary>
		Public Property AllowedTabPageType() As Type
			Get
				Return eAllowedTabPageType
			End Get
			Set(ByVal Value As Type)
				eAllowedTabPageType = Value
			End Set
		End Property

		''' <summary>
		''' Effects this control offers as drag source. The default offers both, and OnDragOver
		''' picks Copy when Ctrl is held and Move otherwise.
		''' </summary>
		Public Property AllowedDragDropEffects() As DragDropEffects
			Get
				Return eAllowedDragDropEffects
			End Get
			Set(ByVal Value As DragDropEffects)
				eAllowedDragDropEffects = Value
			End Set
		End Property

		Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
			MyBase.OnMouseDown(e)

			If (e.Button = Windows.Forms.MouseButtons.Left) _
				AndAlso (eAllowDD) Then
				Dim pt As New Point(e.X, e.Y)
				' e.X and e.Y are already client coordinates here, unlike in the drag events, so
				' no conversion is needed.
				Dim tp As TabPage = GetTabPage(pt)
				If (tp Is Nothing = False) Then
					' The drag is started only over a tab header, so clicks elsewhere in the
					' control never start one.
					DoDragDrop(tp, eAllowedDragDropEffects)
				End If
			End If
		End Sub

		Protected Overrides Sub OnDragOver(ByVal e As System.Windows.Forms.DragEventArgs)
			MyBase.OnDragOver(e)

			' Bit 8 of KeyState is the Ctrl key and bit 1 is the left button.
			Dim isCtrlOn As Boolean = ((e.KeyState And 8) = 8)
			' Mono leaves KeyState at 0 during a drag: the button is read from the mouse itself.
			Dim isLeftBtnOn As Boolean = ((e.KeyState And 1) = 1) OrElse ((Control.MouseButtons And MouseButtons.Left) = MouseButtons.Left)
			Dim isExpectedData As Boolean = e.Data.GetDataPresent(eAllowedTabPageType)

			If (isLeftBtnOn) Then
				If (isExpectedData) Then

					Dim srcTp As TabPage = CType(e.Data.GetData(eAllowedTabPageType), TabPage)
					' DragEventArgs reports screen coordinates, but GetTabRect works in client
					' coordinates.
					Dim pt As Point = PointToClient(New Point(e.X, e.Y))
					Dim dstTp As TabPage = GetTabPage(pt)
					Dim doDragOver As Boolean
					If (DragOver2Event Is Nothing) Then
						' Outside every tab there is no place to insert the tab at.
						doDragOver = (dstTp Is Nothing = False)
					Else
						doDragOver = DragOver2Event.Invoke(srcTp, dstTp)
					End If
					If (doDragOver) Then
						If (isCtrlOn) Then
							' The effect chosen here comes back as e.Effect in OnDragDrop and
							' decides whether DropOpe removes the source from its old slot.
							e.Effect = DragDropEffects.Copy
						Else
							e.Effect = DragDropEffects.Move
						End If
					Else
						e.Effect = DragDropEffects.None
					End If
					Return
				End If
			End If

			' No left button or no page of the allowed type means the drop is refused.
			e.Effect = DragDropEffects.None
		End Sub

		Protected Overrides Sub OnDragDrop(ByVal e As System.Windows.Forms.DragEventArgs)
			MyBase.OnDragDrop(e)

			Dim isExpectedData As Boolean = e.Data.GetDataPresent(eAllowedTabPageType)
			If (isExpectedData) Then
				Dim srcTp As TabPage = CType(e.Data.GetData(eAllowedTabPageType), TabPage)
				Dim pt As Point = PointToClient(New Point(e.X, e.Y))
				Dim dstTp As TabPage = GetTabPage(pt)

				' The page order is rebuilt first, and only then is the event raised.
				DropOpe(srcTp, dstTp, e.Effect)
				RaiseEvent DragDrop2(srcTp, dstTp)
			End If
		End Sub

		''' <summary>
		''' With Move, the source is taken out and reinserted at the target's original index. For
		''' pages A,B,C,D, dragging A onto C gives B,C,A,D, and dragging D onto B gives A,D,B,C. A
		''' page dropped to the right therefore lands after its target, and one dropped to the left
		''' lands before it.
		''' </summary>
		Protected Overridable Sub DropOpe(ByVal srcTp As TabPage, ByVal dstTp As TabPage, ByVal effect As DragDropEffects)
			If (effect = System.Windows.Forms.DragDropEffects.Move) _
				AndAlso (srcTp Is dstTp) Then
				' Moving a page onto itself changes nothing, so the collection is left untouched.
				Return
			End If

			Dim tmpList As New ArrayList
			For Each tp As TabPage In TabPages
				If ((tp Is srcTp) = False) _
					OrElse (effect <> DragDropEffects.Move) Then
					tmpList.Add(tp)
				End If
			Next

			' The index is read from the original order, before any page is removed from the
			' collection.
			tmpList.Insert(TabPages.IndexOf(dstTp), srcTp)
			' The collection is emptied and refilled rather than reordered in place.
			TabPages.Clear()
			TabPages.AddRange(CType(tmpList.ToArray(GetType(TabPage)), TabPage()))

			SelectedTab = srcTp
		End Sub

		''' <summary>
		''' Returns the first page whose header rectangle contains the client point, or Nothing when
		''' the point is outside every header.
		''' </summary>
		Private Function GetTabPage(ByVal pt As Point) As TabPage
			Dim tp As TabPage = Nothing
			For idx As Integer = 0 To TabPages.Count - 1
				If (GetTabRect(idx).Contains(pt)) Then
					tp = TabPages(idx)
					Exit For
				End If
			Next
			Return tp
		End Function

		Private eAllowDD As Boolean = True
		Private eAllowedTabPageType As Type = GetType(TabPage)
		Private eAllowedDragDropEffects As DragDropEffects = DragDropEffects.Copy Or DragDropEffects.Move

	End Class
End Namespace
