Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the program as its Main does, on a thread of its own, and drives its windows from the
''' test's thread as a user would: through their controls, menus and dialogs.
''' </summary>
Friend NotInheritable Class ProgramRun
	Implements IDisposable

	Private Const giTimeout As Integer = 20000
	Private ReadOnly goThread As Thread
	Public Window As frmDictionary

	''' <summary>Starts the program; the registration prompt is answered with "Test demo version".</summary>
	Public Sub New(Optional ByVal bAnswerPrompt As Boolean = True)
		goThread = New Thread(AddressOf frmDictionary.Main)
		goThread.SetApartmentState(ApartmentState.STA)
		goThread.IsBackground = True
		goThread.Start()
		If Not bAnswerPrompt Then Exit Sub
		Press(Dialog(Of frmAbout)().btnTestDemo)
		Ready()
	End Sub

	''' <summary>Waits until the main window has loaded, with no other window open, and is idle.</summary>
	Public Sub Ready()
		Window = Dialog(Of frmDictionary)()
		Dim oLoaded As FieldInfo = GetType(frmDictionary).GetField("gbInitialized", BindingFlags.Instance Or BindingFlags.NonPublic)
		WaitUntil(Function() UI(Function() CBool(oLoaded.GetValue(Window))))
		WaitUntilIdle()
	End Sub

	''' <summary>The shown window of the given type, once it is there.</summary>
	Public Shared Function Dialog(Of T As Form)(Optional ByVal sTypeName As String = Nothing) As T
		Dim oFound As T = Nothing
		WaitUntil(Function()
					  Dim oForms() As Form
					  Try
						  oForms = Application.OpenForms.Cast(Of Form).ToArray()
					  Catch ex As InvalidOperationException
						  Return False
					  End Try
					  oFound = oForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible AndAlso (sTypeName Is Nothing OrElse f.GetType().Name = sTypeName))
					  Return oFound IsNot Nothing
				  End Function)
		Return oFound
	End Function

	Public Shared Sub WaitUntil(ByVal fCondition As Func(Of Boolean))
		Dim dtEnd As Date = Now.AddMilliseconds(giTimeout)
		Do Until fCondition()
			If Now > dtEnd Then Throw New TimeoutException("The program did not come to the expected state.")
			Thread.Sleep(20)
		Loop
	End Sub

	''' <summary>
	''' Runs f on the program's thread and returns what it returns. Invoke runs it on the calling
	''' thread until the window has its handle, so such a call is made again.
	''' </summary>
	Public Function UI(Of T)(ByVal f As Func(Of T)) As T
		Dim oResult As T
		Dim bDone As Boolean = False
		WaitUntil(Function()
					  Window.Invoke(New Action(Sub()
												   If Thread.CurrentThread Is goThread Then
													   oResult = f()
													   bDone = True
												   End If
											   End Sub))
					  Return bDone
				  End Function)
		Return oResult
	End Function

	Public Sub UI(ByVal a As Action)
		UI(Function()
			   a()
			   Return True
		   End Function)
	End Sub

	''' <summary>Clicks a button or menu without waiting, so that a box it opens can be answered.</summary>
	Public Shared Sub Press(ByVal oItem As Object)
		Dim oControl As Control = TryCast(oItem, Control)
		Dim oOwner As Control = If(oControl, Dialog(Of frmDictionary)())
		If TypeOf oItem Is PictureBox Then
			oOwner.BeginInvoke(New Action(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oItem, {EventArgs.Empty})))
		Else
			oOwner.BeginInvoke(New Action(Sub() CallByName(oItem, "PerformClick", CallType.Method)))
		End If
	End Sub

	''' <summary>Clicks and waits until the click has been handled and any search it started is done.</summary>
	Public Sub Click(ByVal oItem As Object)
		Press(oItem)
		WaitUntilIdle()
	End Sub

	''' <summary>
	''' Closes a dialog with one of its buttons, or as its close box does when oButton is its form,
	''' and waits until it has gone and the program is idle again.
	''' </summary>
	Public Sub Dismiss(ByVal oButton As Control)
		Dim oDialog As Form = oButton.FindForm()
		If oButton Is oDialog Then UI(AddressOf oDialog.Close) Else Press(oButton)
		WaitUntil(Function() Not oDialog.Visible)
		If Window IsNot Nothing Then WaitUntilIdle()
	End Sub

	''' <summary>Waits for a message box, answers it with the button captioned sButton, and returns its text.</summary>
	Public Function Answer(Optional ByVal sButton As String = "OK") As String
		Dim oBox As Form = Dialog(Of Form)("MessageBoxForm")
		Dim sText As String = CStr(oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oBox))
		Dismiss(oBox.Controls.OfType(Of Button).First(Function(b) b.Text = sButton))
		Return sText
	End Function

	''' <summary>
	''' Types into the search box, key by key: each key changes the text, then raises KeyUp, as
	''' typing does (no window manager gives the window the keyboard here). Waits for the search.
	''' </summary>
	Public Sub Type(ByVal sText As String)
		Dim oKeyUp As MethodInfo = GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic)
		UI(Sub()
			   Window.txtSearch.Text = ""
			   For Each c As Char In sText
				   Window.txtSearch.Text &= c
				   oKeyUp.Invoke(Window.txtSearch, {New KeyEventArgs(Keys.A)})
			   Next
		   End Sub)
		WaitUntilIdle()
	End Sub

	''' <summary>
	''' Waits until the program's thread waits in its innermost message loop, outside the program's
	''' code (every handler returned, or the one that opened a dialog waits for it), and no search is
	''' pending.
	''' </summary>
	Public Sub WaitUntilIdle()
		Dim oPending As FieldInfo = GetType(frmDictionary).GetField("gdWaitUntilSearch", BindingFlags.Instance Or BindingFlags.NonPublic)
		WaitUntil(Function() UI(Function()
									For Each oFrame As StackFrame In New StackTrace().GetFrames()
										If oFrame.GetMethod().Name = "RunLoop" AndAlso oFrame.GetMethod().DeclaringType Is GetType(Application) Then Exit For
										If oFrame.GetMethod().DeclaringType?.Assembly Is GetType(frmDictionary).Assembly Then Return False
									Next
									Return CDbl(oPending.GetValue(Window)) <= 0
								End Function))
	End Sub

	''' <summary>Puts the focus on a control; no window manager hands it on here, so GotFocus is raised too.</summary>
	Public Sub Focus(ByVal oControl As Control)
		UI(Sub()
			   oControl.Focus()
			   GetType(Control).GetMethod("OnGotFocus", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oControl, {EventArgs.Empty})
		   End Sub)
		WaitUntilIdle()
	End Sub

	''' <summary>
	''' Types a path into the open file dialog and presses its Open button, again while the dialog,
	''' still filling its own boxes, stays open.
	''' </summary>
	Public Sub ChooseFile(ByVal sPath As String)
		Dim oForm As Form = Dialog(Of Form)("DialogForm")
		Dim oDialog As Object = oForm.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oForm)
		Dim oField As Func(Of String, Control) = Function(sName) CType(GetType(FileDialog).GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oDialog), Control)
		WaitUntil(Function()
					  UI(Sub()
							 oField("fileNameComboBox").Text = sPath
							 CType(oField("openSaveButton"), Button).PerformClick()
						 End Sub)
					  Return Not oForm.Visible
				  End Function)
		WaitUntilIdle()
	End Sub

	Public Function Rows() As String()
		Return UI(Function() Window.lstTranslations.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray())
	End Function

	''' <summary>True once the program's Main has returned.</summary>
	Public Function Ended() As Boolean
		Return goThread.Join(giTimeout)
	End Function

	''' <summary>
	''' Ends the program if it still runs, and stops this window's soft keyboard events. Once its
	''' windows are closed, Mono's loop on a second program thread in one process may wait on for
	''' a message, so the thread (a background one) is not waited for long.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		If goThread.IsAlive AndAlso Window IsNot Nothing AndAlso Not Window.IsDisposed Then UI(AddressOf Application.Exit)
		goThread.Join(1000)
		If Window IsNot Nothing Then Window.ctlInputPanel.Dispose()
	End Sub

End Class
