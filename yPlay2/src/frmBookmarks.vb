Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmBookmarks
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Carries the target position in whole seconds, parsed from the list text.
	''' </summary>
	Event ChangedBookmark(ByVal NewLocation As Double)
	
	''' <summary>
	''' Holds every file's bookmarks; it is Nothing until LoadAllBookmarks runs.
	''' </summary>
	Dim cBM As Lorbeto.clsSettings
	''' <summary>
	''' Key prefix for the open file's bookmark settings.
	''' </summary>
	Dim CurrentFile As String
	
	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		
		If MsgBox("Are you sure you want to delete all the selected bookmarks?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
		
		' Runs backward so that removing an item does not shift the indices of items not yet
		' checked.
		For i As Integer = lstBM.Items.Count To 1 Step - 1
			If lstBM.GetSelected(i - 1) Then
				lstBM.Items.RemoveAt(i - 1)
			End If
		Next i
		
		SaveBookmarks()
		
	End Sub
	
	Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
		
		Me.Hide()
		System.Windows.Forms.Application.DoEvents()
		
	End Sub
	
	Private Sub frmBookmarks_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		
		' The close box hides the window as Exit does.
		If eventArgs.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
			eventArgs.Cancel = True
			Me.Hide()
		End If
		
	End Sub
	
	Private Sub cmdJump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdJump.Click
		
		If lstBM.SelectedIndex > - 1 Then
			If lstBM.Text <> "" Then
				RaiseEvent ChangedBookmark(TextToSeconds(lstBM.Text))
			End If
		End If
		
	End Sub
	
	Private Sub frmBookmarks_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Icon = My.Forms.frmMain.Icon
	End Sub
	
	Public Sub LoadAllBookmarks()
		cBM = New Lorbeto.clsSettings(SJVars.clsShared.cLog)
		cBM.LoadSettings(BookmarkFile)
	End Sub
	
	Public Sub ReadBookmarks(ByVal Filename As String)
		
		CurrentFile = SJVars.clsShared.cFile.FileOnly(Filename)
		
		' Takes the text after the last hyphen, then passes it through Fileroot and trims it for
		' the window title.
		If InStr(CurrentFile, "-") > 0 Then
			Dim DispName As String = Mid(CurrentFile, InStrRev(CurrentFile, "-") + 1)
			DispName = SJVars.clsShared.cFile.Fileroot(DispName)
			DispName = Trim(DispName)
			Me.Text = "Bookmarks for " & DispName
		Else
			Me.Text = "Bookmarks for " & SJVars.clsShared.cFile.Fileroot(CurrentFile)
		End If
		
		lstBM.Items.Clear()
		cmdDelete.Enabled = False
		cmdJump.Enabled = False
		Dim BMs As Integer = cBM.sGet(CurrentFile & "_count", 0)
		For i As Integer = 1 To BMs
			' Stored values of zero or less are skipped, so the list can hold fewer items than the
			' stored count.
			Dim tSeconds As Single = cBM.sGet(CurrentFile & "_" & CStr(i), 0)
			If tSeconds > 0 Then
				lstBM.Items.Add(modSubs.ToTimeValues(tSeconds))
			End If
		Next i
		If lstBM.Items.Count > 0 Then
			lstBM.SelectedIndex = 0
		End If
	End Sub
	
	Public Function BMCount() As Integer
		
		BMCount = lstBM.Items.Count()
		
	End Function
	
	Public Sub AddBookmark(ByVal Seconds As Double)
		
		'check here if there are bookmarks already for this file
		Dim Bookmarks As Integer = BMCount()
		
		'Save the new bookmark in the file
		cBM.sSet(CurrentFile & "_count", Bookmarks + 1)
		' The new key is numbered one past the list count; SaveBookmarks then renumbers every key
		' from the list anyway.
		cBM.sSet(CurrentFile & "_" & CStr(Bookmarks + 1), Seconds)
		
		lstBM.Items.Add(modSubs.ToTimeValues(Seconds))
		
		SaveBookmarks()
		
	End Sub
	
	Public Function NextBookmark() As Double
		
		'Goes through the sorted list
		'jumping to next item or back to start
		
		If lstBM.Items.Count = 0 Then Return -1
		
		Dim NextIndex As Integer
		' Wraps from the last item to the first. With nothing selected, SelectedIndex is -1, so
		' NextIndex becomes 0.
		If lstBM.SelectedIndex = lstBM.Items.Count() - 1 Then
			NextIndex = 0
		Else
			NextIndex = lstBM.SelectedIndex + 1
		End If
		' The list selects several at once, where setting SelectedIndex only adds to the selection.
		lstBM.ClearSelected()
		lstBM.SelectedIndex = NextIndex
		
		' Returns -1 only when the list is empty.
		Return TextToSeconds(lstBM.Text)
		
	End Function
	
	Private Sub lstBM_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstBM.SelectedIndexChanged
		
		If lstBM.SelectedItems.Count > 0 Then
			cmdDelete.Enabled = True
		Else
			cmdDelete.Enabled = False
		End If
		
		' Jump stays enabled whenever items exist, even with no selection; cmdJump_Click checks
		' the selection itself.
		If lstBM.Items.Count = 0 Then
			cmdJump.Enabled = False
		Else
			cmdJump.Enabled = True
		End If
		
	End Sub
	
	
	Private Sub SaveBookmarks()
		
		Dim Bookmarks As Integer = cBM.sGet(CurrentFile & "_count", 0)
		' Clears keys 1 through twice the old stored count before writing the list back as 1 to n,
		' so numbering stays contiguous after deletions.
		For i As Integer = 1 To Bookmarks * 2
			cBM.DeleteSettingByName(CurrentFile & "_" & CStr(i))
		Next i
		Bookmarks = BMCount()
		cBM.sSet(CurrentFile & "_count", Bookmarks)
		For i As Integer = 1 To Bookmarks
			' Saves seconds parsed back from the displayed text, so only whole seconds survive.
			cBM.sSet(CurrentFile & "_" & CStr(i), TextToSeconds(VB6.GetItemString(lstBM, i - 1)))
		Next i
		
		cBM.SaveSettings(modSubs.BookmarkFile)
		
	End Sub
	
	Private Function TextToSeconds(ByVal Text As String) As Double
		
		Dim NewTime As Double
		' Five characters are read as minutes and seconds with a zero hour. For example, "02:30"
		' gives 2*60+30 = 150, and "01:02:03" gives 3600+120+3 = 3723.
		If Len(Text) = 5 Then
			NewTime = TimeValue("00:" & Text).ToOADate()
		Else
			NewTime = TimeValue(Text).ToOADate()
		End If
		' Rebuilt from hour, minute and second, so fractions are dropped and the result stays
		' below 86400.
		TextToSeconds = Hour(DateTime.FromOADate(NewTime)) * 3600 + Minute(DateTime.FromOADate(NewTime)) * 60 + Second(DateTime.FromOADate(NewTime))
		
	End Function
	
	''' <summary>
	''' Repeats the button-state logic of lstBM_SelectedIndexChanged on each mouse press.
	''' </summary>
	Private Sub lstBM_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstBM.MouseDown
		
		If lstBM.SelectedItems.Count > 0 Then
			cmdDelete.Enabled = True
		Else
			cmdDelete.Enabled = False
		End If
		
		If lstBM.Items.Count = 0 Then
			cmdJump.Enabled = False
		Else
			cmdJump.Enabled = True
		End If
		
	End Sub
	Private Sub lstBM_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstBM.DoubleClick
		
		If lstBM.Text <> "" Then
			RaiseEvent ChangedBookmark(TextToSeconds(lstBM.Text))
		End If
		
	End Sub
End Class
