Namespace Sy.UI.Control
	''' <summary>
	''' List view that paints the column chosen by ProgressColumnIndex as progress bars for cells
	''' with numeric text. Every other cell and all headers are drawn by the system.
	''' </summary>
	Public Class ListViewEx
		Inherits System.Windows.Forms.ListView


		''' <summary>
		''' -1 means no progress column. Any value above -1 turns owner drawing on. An index past
		''' the last column matches no cell, so everything is drawn by the system.
		''' </summary>
		Private _ProgressColumnIndex As Integer = -1

		' A DllImport passes Nothing as a null string; Mono cannot marshal Nothing through a Declare.
		<Runtime.InteropServices.DllImport("uxtheme", CharSet:=Runtime.InteropServices.CharSet.Unicode)>
		Private Shared Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As String) As Integer
		End Function
		''' <summary>
		''' The theme can only be applied once a handle exists, and it is applied again whenever the
		''' handle is recreated.
		''' </summary>
		Protected Overrides Sub CreateHandle()
			MyBase.CreateHandle()

			SetWindowTheme(Me.Handle, "Explorer", Nothing)
		End Sub

		''' <summary>
		''' _OwnerDraw is only assigned here, so the read-only OwnerDraw below hides the base
		''' property and always returns True. The real switch is MyBase.OwnerDraw, which
		''' ProgressColumnIndex sets.
		''' </summary>
		Private _OwnerDraw As Boolean = True, _ProgressBackColor As Color, _ProgressTextColor As Color
		Public ReadOnly Property OwnerDraw() As Boolean
			Get
				Return _OwnerDraw
			End Get
		End Property
		Public Sub New()
			Me.Name = "ProgressListView"
			ProgressBackColor = Color.YellowGreen
			' ForeColor is copied once at construction; changing ForeColor later does not change
			' the bar text color.
			ProgressTextColor = ForeColor
		End Sub

		Public Property ProgressBackColor() As Color
			Get
				Return _ProgressBackColor
			End Get
			Set(value As Color)
				_ProgressBackColor = value
			End Set
		End Property
		Public Property ProgressTextColor() As Color
			Get
				Return _ProgressTextColor
			End Get
			Set(value As Color)
				_ProgressTextColor = value
			End Set
		End Property

		Public Property ProgressColumnIndex() As Integer
			Get
				Return _ProgressColumnIndex
			End Get
			Set(value As Integer)
				_ProgressColumnIndex = value
				' Turning owner drawing off for -1 returns the whole control to system drawing,
				' including the item and header handlers below.
				MyBase.OwnerDraw = value > -1
			End Set
		End Property

		Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawListViewItemEventArgs)
			MyBase.OnDrawItem(e)
		End Sub
		Protected Overrides Sub OnDrawColumnHeader(e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs)
			' Headers always keep the system look, even while owner drawing is on.
			e.DrawDefault = True
			MyBase.OnDrawColumnHeader(e)
		End Sub
		Protected Overrides Sub OnDrawSubItem(e As System.Windows.Forms.DrawListViewSubItemEventArgs)
			' Text in the progress column that fails Mod_Object.IsNumeric is drawn by the system
			' like any other cell.
			If e.ColumnIndex = Me.ProgressColumnIndex AndAlso Mod_Object.IsNumeric(e.SubItem.Text) Then
				Dim g As Graphics = e.Graphics
				Dim rect = New Rectangle(e.Bounds.Left, e.Bounds.Top, e.Bounds.Width, e.Bounds.Height)
				' If either side of the cell is 6 px or less, nothing is drawn and DrawDefault
				' stays False, so the cell is left blank.
				If rect.Height > 6 AndAlso rect.Width > 6 Then
					' DrawRectangle covers Width + 1 pixels, so shrinking by 5 leaves a 2 px gap
					' on every side. A 100 x 20 cell gives a 95 x 15 outline at (2, 2) that ends
					' at 97.
					rect = New Rectangle(rect.Left + 2, rect.Top + 2, rect.Width - 5, rect.Height - 5)
					Dim sngProgress = Single.Parse(e.SubItem.Text)
					' Values of 1 and above are read as percentages, and values below 1 as
					' fractions. "50" and "0.5" both mean half, but "1" means 1 %, not full.
					' Single.Parse follows the current culture.
					If sngProgress >= 1 Then
						sngProgress /= 100
					End If
					g.FillRectangle(Brushes.White, rect)
					Using OutlinePen As New Pen(e.SubItem.ForeColor)
						g.DrawRectangle(OutlinePen, rect)
					End Using

					' The fill sits inside the outline. A 95 px outline at 0.5 gives CInt(47.5) =
					' 48, minus 1 = 47 px. Nothing clamps the fraction, so 150 gives a fill 1.5
					' times the outline width.
					Dim progressRect = New Rectangle(rect.Left + 1, rect.Top + 1, CInt((((rect.Width) * sngProgress))) - 1, rect.Height - 1)
					Using ProgressBrush As New SolidBrush(Me.ProgressBackColor)
						g.FillRectangle(ProgressBrush, progressRect)
					End Using
					Dim stringRect As Rectangle
					' The text box spans the whole outline, not just the filled part, so the label
					' is centred on the cell. It is centred vertically only when the font is
					' shorter than the bar.
					If e.SubItem.Font.Height < progressRect.Height Then
						stringRect = New Rectangle(progressRect.Left + 1, progressRect.Top + (progressRect.Height - e.SubItem.Font.Height) \ 2, rect.Width - 2, e.SubItem.Font.Height)
					Else
						stringRect = New Rectangle(progressRect.Left + 1, progressRect.Top + 1, rect.Width - 2, progressRect.Height - 1)
					End If
					Using textFormat = New StringFormat()
						textFormat.Alignment = StringAlignment.Center
						textFormat.LineAlignment = StringAlignment.Center
						textFormat.Trimming = StringTrimming.EllipsisCharacter
						' "p1" multiplies by 100 and shows one decimal, so 0.5 appears as 50.0
						' with the culture's percent sign.
						Using TextBrush As New SolidBrush(Me.ProgressTextColor)
							e.Graphics.DrawString(sngProgress.ToString("p1"), e.SubItem.Font, TextBrush, stringRect, textFormat)
						End Using
					End Using
				End If

			Else
				e.DrawDefault = True
			End If

			' The base call raises DrawSubItem on both paths, so subscribers still see every cell.
			MyBase.OnDrawSubItem(e)
		End Sub

		''' <summary>
		''' These delegates let the group setters call themselves again on the control's UI thread.
		''' </summary>
		Private Delegate Sub CallbackSetGroupString(lstvwgrp As ListViewGroup, value As String)
		Private Delegate Sub CallBackSetGroupState(lstvwgrp As ListViewGroup, state As NativeMethods.LVGROUPState)

		''' <summary>
		''' This function will return the ID or number of a group
		''' in a given listview.  
		''' </summary>
		''' <param name="lstvwgrp">the group you want to check</param>
		''' <remarks>If you move a group or todo anything to change its order
		''' within the listview it will change the group id</remarks>
		Private Shared Function GetGroupID(lstvwgrp As ListViewGroup) As Integer?
			Dim id As Integer? = Nothing
			Dim grpType = lstvwgrp.[GetType]()
			If grpType IsNot Nothing Then
				' ListViewGroup keeps its native group ID in a non-public property. The result is
				' Nothing when that property is missing or returns null, and callers then fall
				' back to the collection index.
				Dim MyGroupID = grpType.GetProperty("ID", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
				If MyGroupID IsNot Nothing Then
					Dim o = MyGroupID.GetValue(lstvwgrp, Nothing)
					If o IsNot Nothing Then
						id = DirectCast(o, Integer?)
					End If
				End If
			End If
			Return id
		End Function


		''' <summary>
		''' Applies a native collapse or visibility state to one group through LVM_SETGROUPINFO. It
		''' does nothing before major OS version 6, or for a null group or one not yet added to a
		''' list view.
		''' </summary>
		Private Shared Sub SetGrpState(lstvwgrp As ListViewGroup, state As NativeMethods.LVGROUPState)
			If Environment.OSVersion.Version.Major < 6 Then
				Return
			End If
			If lstvwgrp Is Nothing OrElse lstvwgrp.ListView Is Nothing Then
				Return
			End If
			If lstvwgrp.ListView.InvokeRequired Then
				' Invoke blocks the calling thread until the UI thread has run the call.
				lstvwgrp.ListView.Invoke(New CallBackSetGroupState(AddressOf SetGrpState), lstvwgrp, state)
			Else
				Dim groupID = GetGroupID(lstvwgrp)
				Dim i = lstvwgrp.ListView.Groups.IndexOf(lstvwgrp)
				Dim lvgrp = New NativeMethods.LVGROUP()
				lvgrp.cbSize = CInt(Runtime.InteropServices.Marshal.SizeOf(lvgrp))
				lvgrp.state = CInt(state)
				' Every state flag is in stateMask, so the group takes exactly the given state
				' and Normal clears them all.
				lvgrp.stateMask = &HFFUI
				' Only the State bit is set in the mask, so the control reads only the state
				' fields from this structure.
				lvgrp.mask = NativeMethods.LVGROUPMask.State

				If groupID.HasValue Then
					lvgrp.iGroupId = groupID.Value
					NativeMethods.SendMessage(New System.Runtime.InteropServices.HandleRef(lstvwgrp.ListView, lstvwgrp.ListView.Handle), LVM_SETGROUPINFO, groupID, lvgrp)
					NativeMethods.SendMessage(New System.Runtime.InteropServices.HandleRef(lstvwgrp.ListView, lstvwgrp.ListView.Handle), LVM_SETGROUPINFO, groupID, lvgrp)
				Else
					' The group's position in Groups is used as the ID when the reflected ID is
					' unavailable.
					lvgrp.iGroupId = i
					NativeMethods.SendMessage(New System.Runtime.InteropServices.HandleRef(lstvwgrp.ListView, lstvwgrp.ListView.Handle), LVM_SETGROUPINFO, i, lvgrp)
					NativeMethods.SendMessage(New System.Runtime.InteropServices.HandleRef(lstvwgrp.ListView, lstvwgrp.ListView.Handle), LVM_SETGROUPINFO, i, lvgrp)
				End If
				' Redraw the listview
				lstvwgrp.ListView.Refresh()
			End If
		End Sub

		'The ID is also reset with the SendMessage command when a group is inserted and it changes the id while inserting or moving a group
		Private Shared Sub SetGrpFooter(lstvwgrp As ListViewGroup, footer As String)
			If Environment.OSVersion.Version.Major < 6 Then
				Return
			End If
			If lstvwgrp Is Nothing OrElse lstvwgrp.ListView Is Nothing Then
				Return
			End If
			If lstvwgrp.ListView.InvokeRequired Then
				lstvwgrp.ListView.Invoke(New CallbackSetGroupString(AddressOf SetGrpFooter), lstvwgrp, footer)
			Else
				Dim groupID = GetGroupID(lstvwgrp)
				Dim i = lstvwgrp.ListView.Groups.IndexOf(lstvwgrp)
				Dim lvgrp = New NativeMethods.LVGROUP()
				lvgrp.cbSize = CInt(Runtime.InteropServices.Marshal.SizeOf(lvgrp))
				' The footer is copied to unmanaged memory because the message carries only a
				' pointer. SendMessage returns after the control has handled it, so the buffer is
				' freed right after. A null footer gives IntPtr.Zero, which FreeHGlobal accepts.
				lvgrp.pszFooter = Runtime.InteropServices.Marshal.StringToHGlobalUni(footer)
				lvgrp.mask = NativeMethods.LVGROUPMask.Footer

				If groupID.HasValue Then
					lvgrp.iGroupId = groupID.Value
					NativeMethods.SendMessage(New System.Runtime.InteropServices.HandleRef(lstvwgrp.ListView, lstvwgrp.ListView.Handle), LVM_SETGROUPINFO, groupID, lvgrp)
				Else
					lvgrp.iGroupId = i
					NativeMethods.SendMessage(New System.Runtime.InteropServices.HandleRef(lstvwgrp.ListView, lstvwgrp.ListView.Handle), LVM_SETGROUPINFO, i, lvgrp)
				End If
				Runtime.InteropServices.Marshal.FreeHGlobal(lvgrp.pszFooter)
			End If
		End Sub

		''' <summary>
		''' Declarations for the native group messages. LVGROUP is a class, so passing it ByVal
		''' still sends a pointer to its fields, which LVM_SETGROUPINFO expects. Its field order
		''' must match the native layout.
		''' </summary>
		Public Class NativeMethods
            ''' <summary>
            ''' The SendMessage function sends the specified message 
            ''' to a window or windows. Windows uses the function to 
            ''' send a message to a desired window
            ''' </summary>
            ''' <param name="hWnd">Handle to the window whose window procedure will receive the message. 
            ''' If this parameter is HWND_BROADCAST, the message is sent to all top-level windows 
            ''' in the system, including disabled or invisible unowned windows, overlapped windows, 
            ''' and pop-up windows; but the message is not sent to child windows.
            ''' </param>
            ''' <param name="msg">Specifies the message to be sent.
            ''' </param>
            ''' <param name="wParam">Specifies additional message-specific information.
            ''' </param>
            ''' <param name="lParam">Specifies additional message-specific information.
            ''' </param>
            <System.ComponentModel.Description("Sends the specified message to a window or windows. The SendMessage function calls the window procedure for the specified window and does not return until the window procedure has processed the message. To send a message and return immediately, use the SendMessageCallback or SendNotifyMessage function. To post a message to a thread's message queue and return immediately, use the PostMessage or PostThreadMessage function.")> _
            Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As System.Runtime.InteropServices.HandleRef, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As NativeMethods.LVGROUP) As IntPtr

            ''' <summary>
            ''' Group Information
            ''' Note: Win Vista Or Later required For footer!!!
            ''' </summary>
            ''' <remarks>
            ''' Used to Set/Retrieve group attributes .
            ''' </remarks>
            <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet:=System.Runtime.InteropServices.CharSet.Unicode)> _
            <System.ComponentModel.Description("LVGROUP StructureUsed to set and retrieve groups.")> _
            Public Class LVGROUP
                Public Sub New()
                    ' cbSize tells the control which structure layout it is reading, so it is
                    ' taken from the marshalled size of this class.
                    cbSize = CType(System.Runtime.InteropServices.Marshal.SizeOf(GetType(LVGROUP)), UInteger)
                    pszFooter = IntPtr.Zero
                End Sub

                ' Size of this structure, in bytes.
                <System.ComponentModel.Description("Size of this structure, in bytes.")> _
                Public cbSize As UInteger
                ' Mask that specifies which members of the structure are valid input. One or more of the following values:
                <System.ComponentModel.Description("Mask that specifies which members of the structure are valid input. One or more of the following values:LVGF_NONE No other items are valid.")> _
                Public mask As NativeMethods.LVGROUPMask
                ' Pointer to a null-terminated string that contains the header text when item information is being set. If group information is being retrieved, this member specifies the address of the buffer that receives the header text.
                <System.ComponentModel.Description("Pointer to a null-terminated string that contains the header text when item information is being set. If group information is being retrieved, this member specifies the address of the buffer that receives the header text.")> _
                Public pszHeader As IntPtr
                ' Size in TCHARs of the buffer pointed to by the pszHeader member. If the structure is not receiving information about a group, this member is ignored.
                <System.ComponentModel.Description("Size in TCHARs of the buffer pointed to by the pszHeader member. If the structure is not receiving information about a group, this member is ignored.")> _
                Public cchHeader As Integer ' size in characters/TCHAR, not in bytes
                ' Pointer to a null-terminated string that contains the footer text when item information is being set. If group information is being retrieved, this member specifies the address of the buffer that receives the footer text
                <System.ComponentModel.Description("Pointer to a null-terminated string that contains the footer text when item information is being set. If group information is being retrieved, this member specifies the address of the buffer that receives the footer text.")> _
                Public pszFooter As IntPtr
                ' Size in TCHARs of the buffer pointed to by the pszFooter member. If the structure is not receiving information about a group, this member is ignored. 
                <System.ComponentModel.Description("Size in TCHARs of the buffer pointed to by the pszFooter member. If the structure is not receiving information about a group, this member is ignored.")> _
                Public cchFooter As Integer ' size in characters/TCHAR, not in bytes
                ' ID of the group. 
                <System.ComponentModel.Description("ID of the group.")> _
                Public iGroupId As Integer
                ' Mask used with LVM_GETGROUPINFO (Microsoft Windows XP and Windows Vista) and LVM_SETGROUPINFO (Windows Vista only) to specify which flags in the state value are being retrieved or set.
                <System.ComponentModel.Description("Mask used with LVM_GETGROUPINFO (Microsoft Windows XP and Windows Vista) and LVM_SETGROUPINFO (Windows Vista only) to specify which flags in the state value are being retrieved or set.")> _
                Public stateMask As UInteger
                ' Flag that can have one of the following values:
                'LVGS_NORMAL Groups are expanded, the group name is displayed, and all items in the group are displayed. 
                <System.ComponentModel.Description("Flag that can have one of the following values:LVGS_NORMAL Groups are expanded, the group name is displayed, and all items in the group are displayed.")> _
                Public state As UInteger
                ' Indicates the alignment of the header or footer text for the group. It can have one or more of the following values. Use one of the header flags. Footer flags are optional. 
                '           Windows XP: Footer flags are reserved. LVGA_FOOTER_CENTER Reserved 
                <System.ComponentModel.Description("Indicates the alignment of the header or footer text for the group. It can have one or more of the following values. Use one of the header flags. Footer flags are optional. Windows XP: Footer flags are reserved.LVGA_FOOTER_CENTERReserved.")> _
                Public uAlign As UInteger
                Public Overrides Function ToString() As String
                    Return "LVGROUP: header = " & Me.pszHeader.ToString() & ", iGroupId = " + Me.iGroupId.ToString(System.Globalization.CultureInfo.InvariantCulture)
                End Function

            End Class


            ''' <summary>
            ''' State Flags.
            ''' </summary>
            Public Enum LVGROUPState
                ' Groups are expanded, the group name is displayed, and all items in the group are displayed.
                Normal = 0
                ' Windows XP: Group collapses. 
                Collapsed = 1
                ' Windows XP: Group header and items are not visible.
                Hidden = 2
                ' Windows Vista or later: Group header is not displayed. 
                NoHeader = 4
                ' Windows Vista or later: Group can be collapsed. 
                Collapsible = 8
                ' Windows Vista or later: Group has focus. 
                Focused = 16
                ' Windows Vista or later: Group is selected. All items in the group are selected. 
                Selected = 32
                ' Windows Vista or later: Group has a subset link. The subset link is visible only when the cursor is positioned over the group header. This implicitly sets the LVGS_COLLAPSIBLE state.This state is only valid in CCM_SETGROUPINFO. For more information, see Collapsible Groups.
                SubSeted = 64
                ' Windows Vista or later: Group is subsetted, and the subset link has focus.
                SubSetLinkFocused = 128
            End Enum

            Public Enum LVGROUPMask
                None = 0
                ' The pszHeader, cchHeader, and uAlign members are valid. For more information, see Remarks.
                Header = &H1
                ' The pszFooter and cchFooter members are valid. For more information, see Remarks.
                Footer = &H2
                ' The state and stateMask members are valid. 
                State = &H4
                ' The uAlign member is valid. For more information, see Remarks.
                Align = &H8
                ' The iGroupId member is valid. 
                GroupId = &H10
                ' Windows Vista or later: The pszSubtitle and cchSubtitle members are valid. For more information, see Remarks.
                SubTitle = &H100
                ' Windows Vista or later: The pszTask and cchTask members are valid. For more information, see Remarks.
                Task = &H200
                ' Windows Vista or later: The pszDescriptionTop and cchDescriptionTop members are valid. For more information, see Remarks.
                DescriptionTop = &H400
                ' Windows Vista or later: The pszDescriptionBottom and cchDescriptionBottom members are valid.
                DescriptionBottom = &H800
                ' Windows Vista or later: The iTitleImage member is valid. For more information, see Remarks.
                TitleImage = &H1000
                ' Windows Vista or later: The iExtendedImage member is valid. For more information, see Remarks.
                ExtendedImage = &H2000
                ' Windows Vista or later: The iFirstItem member is valid.
                Items = &H4000
                ' Windows Vista or later: The pszSubsetTitle and cchSubsetTitle member are valid. For more information, see Remarks.
                Subset = &H8000
                ' Windows Vista or later: The iSubsetItems member is valid.
                SubsetItems = &H10000
            End Enum
        End Class

		''' <summary>
		''' Applies the same state to every group currently in the list.
		''' </summary>
		Public Sub SetGroupState(state As NativeMethods.LVGROUPState)
			For Each grp As ListViewGroup In Groups
				SetGrpState(grp, state)
			Next
		End Sub

		Public Sub SetGroupFooter(lvg As ListViewGroup, footerText As String)
			SetGrpFooter(lvg, footerText)
		End Sub

		<DebuggerHidden()> _
		Protected Overrides Sub WndProc(ByRef m As Message)
			' For left-button-up, the default window procedure sees the message first, and then
			' the base ListView handling runs on the same message.
			If m.Msg = WM_LBUTTONUP Then
				MyBase.DefWndProc(m)
			End If
			MyBase.WndProc(m)
		End Sub
		Const LVM_FIRST As Integer = &H1000
		''' <summary>
		''' 0x1000 + 147 = 0x1093.
		''' </summary>
		Const LVM_SETGROUPINFO As Integer = (LVM_FIRST + 147)
		Const WM_LBUTTONUP As Integer = &H202
	End Class
End Namespace
