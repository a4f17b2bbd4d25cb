' Implements a tabbed notepad that loads, edits and saves a single text file holding several named
' notes, each shown on its own tab with a multiline text box. On load, the file is split on lines
' that start with "||" into tab names and tab bodies, and AddTab builds the pages. The first tab
' always reuses the designer's MainTextBox, while later tabs get new pages. The Edit, Topic and
' toolbar handlers all find the current tab's text box through GetTextBox. Save, the Close menu
' item and form closing each call WriteData, which writes the tabs back in the same "||name"
' format that the load code reads.
Imports System.IO

Public Class SmartPadForm

    ' The file chosen at start, which Save and Close write back; test.txt when none was chosen.
    Private strFileName As String = "test.txt"

    ''' <summary>
    ''' The STA attribute on the entry point lets the dialogs and the clipboard calls below work.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New SmartPadForm)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub SmartPadForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dlgOpen As New OpenFileDialog
        Dim strTabName As String
        Dim strLine As String
        Dim strTabData As String
        Dim lFirst As Boolean = True

        dlgOpen.DefaultExt = "*.txt"
        dlgOpen.Filter = "TXT Files|*.txt"
        ' If the dialog is cancelled, nothing is read and the form keeps its single designer tab.
        If dlgOpen.ShowDialog() = DialogResult.OK And dlgOpen.FileName.Length > 0 Then
            strFileName = dlgOpen.FileName
            Using strm As StreamReader = File.OpenText(dlgOpen.FileName)
                strTabName = ""
                strLine = ""
                strTabData = ""
                ' strTabData holds either the pending header line or the body collected so far;
                ' strTabName is non-empty only while a header's body is being collected.
                strTabData = GetLine(strm)
                ' Trace of "||A\r\nx\r\n||B\r\ny\r\n": A's body becomes "x\r\n". The header for B
                ' flushes A with lFirst True, so A fills MainTextBox. B's body "y\r\n" is added
                ' after the loop.
                While strm.Peek <> -1
                    If strTabData.StartsWith("||") Then
                        ' Two headers in a row mean the earlier tab had no body, so it is added
                        ' with empty text.
                        If strTabName <> "" Then
                            AddTab("", strTabName, lFirst)
                            lFirst = False
                        End If
                        strTabName = StripCR(strTabData.Substring(2))
                        strTabData = GetLine(strm)
                        strLine = ""
                    Else
                        strLine = GetLine(strm)
                        If strLine.StartsWith("||") Then
                            ' The body is flushed when the next header is seen. The header is kept
                            ' in strTabData so the next pass takes the header branch.
                            AddTab(strTabData, strTabName, lFirst)
                            strTabData = strLine
                            lFirst = False
                            strTabName = ""
                        Else
                            strTabData += strLine
                        End If
                    End If
                End While
                ' The last tab has no following header, so it is added here.
                If strTabName <> "" Then
                    AddTab(strTabData, strTabName, lFirst)
                End If
            End Using
        End If
        ' Every load, whether or not a file was read, ends on the first tab with the caret at the
        ' end of its text.
        SmartPadTabControl.SelectedIndex = 0
        MainTextBox.Focus()
        MainTextBox.SelectionStart = MainTextBox.TextLength


    End Sub

    ''' <summary>
    ''' Drops the final two characters, which for a header read by GetLine are the CR LF left by
    ''' WriteData. A string shorter than two characters makes Substring throw.
    ''' </summary>
    Private Function StripCR(ByVal str As String)
        Return str.Substring(0, str.Length - 2)
    End Function

    ''' <summary>
    ''' Reads one character at a time up to and including the LF (10). The line ending is kept in
    ''' the result. At end of stream it returns whatever was read before it.
    ''' </summary>
    Private Function GetLine(ByRef sr As StreamReader)
        Dim strTemp As String
        Dim intChar As Integer

        While sr.Peek <> -1
            intChar = sr.Read
            strTemp += ChrW(intChar)
            If intChar = 10 Then
                Exit While
            End If
        End While
        Return strTemp

    End Function

    Private Sub EditCutMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditCutMenuItem.Click
        Dim tbTemp As System.Windows.Forms.TextBox = GetTextBox(SmartPadTabControl.SelectedTab)

        ' Acts only when there is a selection, so an empty selection leaves the clipboard
        ' untouched.
        If tbTemp IsNot Nothing And tbTemp.SelectionLength > 0 Then
            tbTemp.Cut()
        End If
    End Sub

    Private Sub EditCopyMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditCopyMenuItem.Click
        Dim tbTemp As System.Windows.Forms.TextBox = GetTextBox(SmartPadTabControl.SelectedTab)

        If tbTemp IsNot Nothing And tbTemp.SelectionLength > 0 Then
            tbTemp.Copy()
        End If

    End Sub

    ''' <summary>
    ''' Pastes only when the clipboard holds text.
    ''' </summary>
    Private Sub EditPasteMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditPasteMenuItem.Click
        Dim tbTemp As System.Windows.Forms.TextBox = GetTextBox(SmartPadTabControl.SelectedTab)
        Dim iData As IDataObject

        If tbTemp IsNot Nothing Then
            iData = Clipboard.GetDataObject()
            If iData.GetDataPresent(DataFormats.Text) = True Then
                If tbTemp.SelectionLength > 0 Then
                    If MessageBox.Show("Do you want to paste over current selection?", "Paste", MessageBoxButtons.YesNo) = DialogResult.No Then
                        ' When the user answers No, the selection collapses to its end, so the
                        ' paste is inserted after the selected text instead of replacing it.
                        tbTemp.Select(tbTemp.SelectionStart + tbTemp.SelectionLength, 0)
                    End If
                End If
                tbTemp.Paste()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the selection by cutting it, so the deleted text also replaces the clipboard
    ''' contents.
    ''' </summary>
    Private Sub EditDeleteMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDeleteMenuItem.Click
        Dim tbTemp As System.Windows.Forms.TextBox = GetTextBox(SmartPadTabControl.SelectedTab)

        If tbTemp IsNot Nothing And tbTemp.SelectionLength > 0 Then
            tbTemp.Cut()
        End If
    End Sub

    ''' <summary>
    ''' Font and color go only to MainTextBox, the first tab's box, not to the boxes on added tabs.
    ''' </summary>
    Private Sub EditFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditFontMenuItem.Click
        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() <> DialogResult.Cancel Then
            MainTextBox.Font = FontDialog1.Font
            MainTextBox.ForeColor = FontDialog1.Color
        End If
    End Sub

    Private Sub TopicAddMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopicAddMenuItem.Click
        Dim strMessage As String = "Enter Tab Name"
        Dim strResponse As Object
        Dim tpNew As System.Windows.Forms.TabPage
        Dim tbNew As System.Windows.Forms.TextBox
        Dim strTitle As String = "SmartPad"

        ' Builds the same page layout that AddTab builds for loaded tabs.
        tbNew = New System.Windows.Forms.TextBox
        '
        'TextBoxNew
        '
        tbNew.Location = New System.Drawing.Point(8, 8)
        tbNew.Name = "TextBoxNew"
        tbNew.Size = New System.Drawing.Size(520, 288)
        tbNew.Multiline = True
        tbNew.TabIndex = 0
        tbNew.Text = ""
        '
        'TabPageNew
        '
        tpNew = New System.Windows.Forms.TabPage
        tpNew.Controls.AddRange(New System.Windows.Forms.Control() {tbNew})
        tpNew.Location = New System.Drawing.Point(4, 22)
        tpNew.Name = "TabPageNew"
        tpNew.Size = New System.Drawing.Size(528, 302)
        tpNew.TabIndex = 0
        ' InputBox returns an empty string on Cancel as well as on empty input, so the prompt
        ' repeats until a non-empty name is given.
        Do
            strResponse = InputBox(strMessage, strTitle)
        Loop While strResponse = ""
        tpNew.Text = CStr(strResponse)
        SmartPadTabControl.Controls.AddRange(New System.Windows.Forms.Control() {tpNew})
        SmartPadTabControl.SelectedIndex = SmartPadTabControl.TabCount - 1
        tbNew.Focus()

    End Sub

    Private Sub TopicChangeMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopicChangeMenuItem.Click
        Dim strMessage As String = "Enter Tab Name"
        Dim strResponse As Object
        Dim strTitle As String = "SmartPad"

        Do
            strResponse = InputBox(strMessage, strTitle)
        Loop While strResponse = ""
        SmartPadTabControl.SelectedTab.Text = CStr(strResponse)
    End Sub

    Private Sub TopicDeleteMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopicDeleteMenuItem.Click
        ' The first tab is never removed, since it holds MainTextBox, which Load, AddTab and the
        ' font handler use directly.
        If SmartPadTabControl.TabCount > 1 And SmartPadTabControl.SelectedIndex > 0 Then
            SmartPadTabControl.TabPages.Remove(SmartPadTabControl.SelectedTab)
            SmartPadTabControl.SelectedIndex = 0
        End If
    End Sub

    Private Sub FileSaveMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileSaveMenuItem.Click
        WriteData()
    End Sub

    Private Sub SmartPadForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        WriteData()
    End Sub

    Private Sub FileCloseMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileCloseMenuItem.Click
        WriteData()
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Clicking a tab moves focus to that tab's text box and puts the caret at the end.
    ''' </summary>
    Private Sub SmartPadTabControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SmartPadTabControl.Click
        Dim tbTemp As System.Windows.Forms.TextBox = GetTextBox(SmartPadTabControl.SelectedTab)

        If tbTemp IsNot Nothing Then
            tbTemp.Focus()
            tbTemp.SelectionStart = tbTemp.TextLength
        End If
    End Sub

    ''' <summary>
    ''' Maps each toolbar button to the matching menu handler. Buttons not listed do nothing.
    ''' </summary>
    Private Sub MainToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles MainToolBar.ButtonClick
        If e.Button Is FileSaveToolBarButton Then
            FileSaveMenuItem_Click(sender, e)
        ElseIf e.Button Is EditCutToolBarButton Then
            EditCutMenuItem_Click(sender, e)
        ElseIf e.Button Is EditCopyToolBarButton Then
            EditCopyMenuItem_Click(sender, e)
        ElseIf e.Button Is EditPasteToolBarButton Then
            EditPasteMenuItem_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' When lFirst is True, the text and name go into the existing first tab. Otherwise a new page
    ''' is appended and selected, so after loading, the last tab read is the one selected until Load
    ''' reselects index 0.
    ''' </summary>
    Private Sub AddTab(ByVal text As String, ByVal tabName As String, ByVal lFirst As Boolean)
        Dim tpNew As System.Windows.Forms.TabPage
        Dim tbNew As System.Windows.Forms.TextBox

        If lFirst Then
            MainTextBox.Text = text
            SmartPadTabControl.SelectedTab.Text = tabName
        Else
            tbNew = New System.Windows.Forms.TextBox
            '
            'TextBoxNew
            '
            tbNew.Location = New System.Drawing.Point(8, 8)
            tbNew.Name = "TextBoxNew"
            tbNew.Size = New System.Drawing.Size(520, 288)
            tbNew.TabIndex = 0
            tbNew.Multiline = True
            tbNew.Text = text
            '
            'TabPageNew
            '
            tpNew = New System.Windows.Forms.TabPage
            tpNew.Controls.AddRange(New System.Windows.Forms.Control() {tbNew})
            tpNew.Location = New System.Drawing.Point(4, 22)
            tpNew.Name = "TabPageNew"
            tpNew.Size = New System.Drawing.Size(528, 302)
            tpNew.TabIndex = 0
            tpNew.Text = tabName
            SmartPadTabControl.Controls.AddRange(New System.Windows.Forms.Control() {tpNew})
            SmartPadTabControl.SelectedIndex = SmartPadTabControl.TabCount - 1
            tbNew.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The page is late-bound as Object, so it works for any control with a Controls collection. It
    ''' returns the last TextBox among the page's direct children, or Nothing when there is none.
    ''' </summary>
    Private Function GetTextBox(ByVal objPage As Object) As System.Windows.Forms.TextBox
        Dim i As Integer
        Dim varTemp As Object
        Dim tbTemp As System.Windows.Forms.TextBox

        For i = 0 To CInt(objPage.Controls.Count - 1)
            varTemp = objPage.Controls(i)
            If TypeOf varTemp Is System.Windows.Forms.TextBox Then
                tbTemp = DirectCast(varTemp, System.Windows.Forms.TextBox)
            End If
        Next
        Return tbTemp

    End Function

    Private Function WriteData()
        Dim i As Short
        Dim tbTemp As System.Windows.Forms.TextBox
        Dim tpTemp As System.Windows.Forms.Control
        ' Replaces the file opened at start, or test.txt in the current directory when none was.
        Dim stw As StreamWriter = System.IO.File.CreateText(strFileName)

        ' Tabs are written in control order. Each tab writes "||", its name and CR LF, then its
        ' body. A body that lacks a trailing CR LF gets one, so the next "||" starts a line, as
        ' Load's header check requires.
        For i = 0 To CShort(SmartPadTabControl.Controls.Count - 1)
            tpTemp = SmartPadTabControl.Controls.Item(i)
            tbTemp = GetTextBox(tpTemp)
            stw.Write("||")
            stw.Write(tpTemp.Text & vbCrLf)
            stw.Write(tbTemp.Text)
            ' A body already ending in CR LF gets no extra break, so saving and reloading does not
            ' add blank lines.
            If Not tbTemp.Text.EndsWith(vbCrLf) Then
                stw.Write(vbCrLf)
            End If
        Next
        stw.Close()
    End Function
End Class
