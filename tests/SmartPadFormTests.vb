''' <summary>
''' Tests that drive the notepad form the way a user would, through its menu items, toolbar buttons
''' and tab control, and then check the tabs or the file written to disk. Each test starts the form
''' through Start, which queues an answer for the open dialog shown at load. Tab names and texts are
''' read back through Tabs. Answer has to be called before the action that shows a modal dialog,
''' because that dialog blocks the test until the timer clicks one of its buttons. In the files,
''' each section starts with a line of "||" followed by the tab name.
''' </summary>
Public Class SmartPadFormTests

    ''' <summary>
    ''' A random directory under the temp path keeps notes.txt and test.txt from any earlier run out
    ''' of each test.
    ''' </summary>
    Public Sub New()
        ' Save, Close and closing the form write test.txt in the current directory when no file was opened.
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Sub

    ''' <summary>
    ''' Answers the modal dialogs that come next, one reply each: "Button" clicks that button,
    ''' "Button=text" first types the text into the dialog's empty text box or combo box.
    ''' </summary>
    Private Shared Sub Answer(ParamArray replies() As String)
        ' Replies are used in order, one for each modal dialog that appears.
        Dim queue As New Queue(Of String)(replies)
        ' Holds the dialog most recently answered, so a dialog still listed on the next tick is
        ' not answered a second time.
        Dim answered As Form = Nothing
        ' This Windows Forms timer ticks on the UI thread. The message loop of a modal dialog
        ' keeps pumping, so the replies run while the test is blocked inside the call that showed
        ' the dialog.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                For Each dialog As Form In Application.OpenForms
                    ' Modal is true only for a form shown with ShowDialog, which skips the main
                    ' form.
                    If dialog.Modal And dialog IsNot answered Then
                        answered = dialog
                        ' For example, "Open=C:\t\notes.txt" gives the button "Open" and the text
                        ' to type, while "Cancel" gives the button alone.
                        Dim reply() As String = queue.Dequeue().Split("="c)
                        For Each c As Control In dialog.Controls
                            ' Only empty boxes are filled, so "OK=Notes" types Notes into a blank
                            ' name box and leaves any prefilled box alone.
                            If reply.Length > 1 And (TypeOf c Is TextBox Or TypeOf c Is ComboBox) And c.Text = "" Then c.Text = reply(1)
                        Next
                        For Each c As Control In dialog.Controls
                            ' The button text must match the reply exactly.
                            If TypeOf c Is Button And c.Text = reply(0) Then CType(c, Button).PerformClick()
                        Next
                        ' Once the queue is empty the timer stops, so a later dialog cannot
                        ' dequeue from an empty queue.
                        If queue.Count = 0 Then timer.Stop()
                        ' Leaving here answers one dialog per tick and stops walking OpenForms
                        ' after the click may have closed one of its forms.
                        Exit For
                    End If
                Next
            End Sub
        ' The first tick runs only after the caller reaches a message loop, such as the one of the
        ' dialog it opens next.
        timer.Start()
    End Sub

    ''' <summary>Starts the form, choosing the file in the open dialog at load, or Cancel without one.</summary>
    Private Shared Function Start(Optional fileName As String = Nothing) As SmartPad2.SmartPadForm
        ' The reply is queued before the form exists, because Show raises Load, and Load opens the
        ' dialog. A full path is typed because the dialog is not bound to the test's current
        ' directory.
        Answer(If(fileName Is Nothing, "Cancel", "Open=" & Path.GetFullPath(fileName)))
        Dim form As New SmartPad2.SmartPadForm
        form.Show()
        Return form
    End Function

    ''' <summary>Each tab as "name:text".</summary>
    Private Shared Function Tabs(form As SmartPad2.SmartPadForm) As String()
        ' Controls(0) is the tab's text box, so a tab named Beta with an empty box gives "Beta:".
        Return form.SmartPadTabControl.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text & ":" & p.Controls(0).Text).ToArray()
    End Function

    ''' <summary>Raises a control's event as a user's click does, through its protected On method.</summary>
    Private Shared Sub Raise(control As Control, method As String, e As EventArgs)
        ' Reflection is needed because the On methods are protected. The single EventArgs is
        ' passed as the only argument.
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {e})
    End Sub

    <Fact>
    Public Sub StartLoadsEachSectionIntoATabAndCancelLeavesTabOne()
        ' Beta has no lines, so its tab text is empty. The euro sign checks that characters
        ' outside ASCII survive the read.
        File.WriteAllText("notes.txt", "||Alpha" & vbCrLf & "a1" & vbCrLf & "milk €1" & vbCrLf & "||Beta" & vbCrLf & "||Gamma" & vbCrLf & "g" & vbCrLf)
        Using form = Start("notes.txt")
            Assert.Equal({"Alpha:a1" & vbCrLf & "milk €1" & vbCrLf, "Beta:", "Gamma:g" & vbCrLf}, Tabs(form))
            ' The designer's first tab and its MainTextBox are reused for the first section rather
            ' than replaced.
            Assert.Same(form.TabPageOne, form.SmartPadTabControl.TabPages(0))
            Assert.Same(form.MainTextBox, form.TabPageOne.Controls(0))
        End Using
        Using form = Start()
            ' Cancelling leaves the single default tab "One", with no text.
            Assert.Equal({"One:"}, Tabs(form))
        End Using
    End Sub

    <Fact>
    Public Sub FileCloseAndClosingTheFormWriteEveryTab()
        File.WriteAllText("notes.txt", "||A" & vbCrLf & "a" & vbCrLf & "||B" & vbCrLf & "b" & vbCrLf)
        ' Run as Main runs it: Application.Exit ends the message loop.
        Answer("Open=" & Path.GetFullPath("notes.txt"))
        Dim form As New SmartPad2.SmartPadForm
        ' BeginInvoke posts the click so that it runs after Load, once Application.Run has started
        ' the loop that Close has to end.
        AddHandler form.Load, Sub() form.BeginInvoke(New MethodInvoker(AddressOf form.FileCloseMenuItem.PerformClick))
        Application.Run(form)
        Assert.Equal("||A" & vbCrLf & "a" & vbCrLf & "||B" & vbCrLf & "b" & vbCrLf, File.ReadAllText("notes.txt"))
        Assert.True(form.IsDisposed)
        ' The opened notes.txt is written, not test.txt.
        Assert.False(File.Exists("test.txt"))
        Start().Close()
        ' With no file opened, closing writes the header "||One" and then an empty line for the
        ' empty tab.
        Assert.Equal("||One" & vbCrLf & vbCrLf, File.ReadAllText("test.txt"))
    End Sub

    <Fact>
    Public Sub ToolBarSaveCutCopyAndPasteDoWhatTheirMenuItemsDo()
        Using form = Start()
            ' OnButtonClick raises the toolbar's ButtonClick for the given button, the same as a
            ' mouse click does.
            Dim click = Sub(button As ToolBarButton) Raise(form.MainToolBar, "OnButtonClick", New ToolBarButtonClickEventArgs(button))
            form.MainTextBox.Text = "ab"
            form.MainTextBox.Select(0, 1)
            click(form.EditCutToolBarButton)
            Assert.Equal("b", form.MainTextBox.Text)
            ' The cut leaves the caret at 0, so pasting the cut "a" restores "ab".
            click(form.EditPasteToolBarButton)
            Assert.Equal("ab", form.MainTextBox.Text)
            form.MainTextBox.Select(1, 1)
            click(form.EditCopyToolBarButton)
            Assert.Equal("b", Clipboard.GetText())
            click(form.FileSaveToolBarButton)
            ' Each tab is saved as its header line followed by its text and a line break.
            Assert.Equal("||One" & vbCrLf & "ab" & vbCrLf, File.ReadAllText("test.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub EditCutCopyAndDeleteActOnTheSelectionInTheSelectedTab()
        ' The last line has no trailing line break.
        File.WriteAllText("notes.txt", "||A" & vbCrLf & "||B" & vbCrLf & "one two three")
        Using form = Start("notes.txt")
            form.SmartPadTabControl.SelectedIndex = 1
            Dim box = CType(form.SmartPadTabControl.SelectedTab.Controls(0), TextBox)
            Clipboard.SetText("x")
            ' With an empty selection, cut, copy and delete all leave the text and the clipboard
            ' as they were.
            box.Select(3, 0)
            form.EditCutMenuItem.PerformClick()
            form.EditCopyMenuItem.PerformClick()
            form.EditDeleteMenuItem.PerformClick()
            Assert.Equal("one two three", box.Text)
            Assert.Equal("x", Clipboard.GetText())
            box.Select(0, 4)
            form.EditCopyMenuItem.PerformClick()
            Assert.Equal("one two three", box.Text)
            Assert.Equal("one ", Clipboard.GetText())
            box.Select(4, 4)
            form.EditCutMenuItem.PerformClick()
            Assert.Equal("one three", box.Text)
            Assert.Equal("two ", Clipboard.GetText())
            box.Select(0, 4)
            ' Delete removes the selection without touching the clipboard.
            form.EditDeleteMenuItem.PerformClick()
            Assert.Equal("three", box.Text)
            Assert.Equal("one ", Clipboard.GetText())
            ' Tab A's MainTextBox stays empty, which shows that the edits went to the selected
            ' tab.
            Assert.Equal("", form.MainTextBox.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EditPasteAsksBeforePastingOverASelection()
        Using form = Start()
            Dim box = form.MainTextBox
            box.Text = "abc"
            Clipboard.SetText("X")
            box.Select(1, 0)
            form.EditPasteMenuItem.PerformClick()
            ' With an empty selection the paste happens without a question.
            Assert.Equal("aXbc", box.Text)
            box.Select(1, 2)
            ' With "bc" selected, a dialog asks first, and Yes replaces the selection, giving
            ' "aXc".
            Answer("Yes")
            form.EditPasteMenuItem.PerformClick()
            Assert.Equal("aXc", box.Text)
            box.Select(0, 1)
            ' No pastes without replacing, so "aXc" with "a" selected becomes "aXXc".
            Answer("No")
            form.EditPasteMenuItem.PerformClick()
            Assert.Equal("aXXc", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EditFontGivesMainTextBoxTheChosenFontAndColour()
        Using form = Start()
            ' The dialog is preset here, so answering OK hands back this 14-point bold font and
            ' the red colour.
            form.FontDialog1.Font = New Drawing.Font(form.MainTextBox.Font.FontFamily, 14, Drawing.FontStyle.Bold)
            form.FontDialog1.Color = Drawing.Color.Red
            Answer("OK")
            form.EditFontMenuItem.PerformClick()
            Assert.Equal(14, form.MainTextBox.Font.Size)
            Assert.True(form.MainTextBox.Font.Bold)
            Assert.Equal(Drawing.Color.Red.ToArgb(), form.MainTextBox.ForeColor.ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub TopicAddChangeAndDeleteTabs()
        Using form = Start()
            ' Adding a topic shows two dialogs: the first is answered with OK, and the second gets
            ' "Notes" typed before OK.
            Answer("OK", "OK=Notes")
            form.TopicAddMenuItem.PerformClick()
            Assert.Equal({"One:", "Notes:"}, Tabs(form))
            ' The new tab becomes the selected one.
            Assert.Equal(1, form.SmartPadTabControl.SelectedIndex)
            form.SmartPadTabControl.SelectedIndex = 0
            Answer("OK=Ideas")
            form.TopicChangeMenuItem.PerformClick()
            Assert.Equal({"Ideas:", "Notes:"}, Tabs(form))
            ' Deleting the first tab is refused, and both tabs remain.
            form.TopicDeleteMenuItem.PerformClick()
            Assert.Equal({"Ideas:", "Notes:"}, Tabs(form))
            form.SmartPadTabControl.SelectedIndex = 1
            form.TopicDeleteMenuItem.PerformClick()
            Assert.Equal({"Ideas:"}, Tabs(form))
        End Using
    End Sub

    <Fact>
    Public Sub FileSaveWritesEveryTabAndTheNextStartReadsThemBack()
        File.WriteAllText("notes.txt", "||A" & vbCrLf & "a" & vbCrLf & "||B" & vbCrLf & "b1" & vbCrLf & "b2" & vbCrLf)
        Using form = Start("notes.txt")
            form.MainTextBox.Text = "first"
            ' Only the first tab changed, yet the save writes both sections.
            form.FileSaveMenuItem.PerformClick()
        End Using
        Assert.Equal("||A" & vbCrLf & "first" & vbCrLf & "||B" & vbCrLf & "b1" & vbCrLf & "b2" & vbCrLf, File.ReadAllText("notes.txt"))
        Using form = Start("notes.txt")
            ' Reading the saved file back gives each section's lines, each ending with a line
            ' break.
            Assert.Equal({"A:first" & vbCrLf, "B:b1" & vbCrLf & "b2" & vbCrLf}, Tabs(form))
        End Using
    End Sub

    <Fact>
    Public Sub ClickingATabPutsTheCaretAtTheEndOfItsTextBox()
        File.WriteAllText("notes.txt", "||A" & vbCrLf & "a" & vbCrLf & "||B" & vbCrLf & "bb" & vbCrLf)
        Using form = Start("notes.txt")
            form.SmartPadTabControl.SelectedIndex = 1
            Dim box = CType(form.SmartPadTabControl.SelectedTab.Controls(0), TextBox)
            box.Select(0, 0)
            Raise(form.SmartPadTabControl, "OnClick", EventArgs.Empty)
            Assert.True(box.Focused)
            ' "bb" plus its CrLf is four characters, so a caret at 4 is at the end of the text.
            Assert.Equal(4, box.SelectionStart)
        End Using
    End Sub

End Class
