''' <summary>
''' Tests how frmRegex's commands behave when they open dialogs: Replace, Split, Save and Recall.
''' Each test body runs inside Run with a live form. It sets the pattern and target text boxes, then
''' clicks a button or menu item through LastDialog or Answer. Those helpers answer each modal
''' dialog in the order it opens and check that the expected number opened. Message boxes are read
''' through MessageText, and saved files go to a fresh temporary folder from DataFolder.
''' </summary>
Public Class DialogTests
    <Fact>
    Sub ReplaceShowsTheReplacedText()
        Run(Sub(form)
                form.txtSubject.Text = Target
                form.txtRegex.Text = Emails
                ' The first dialog is the prompt for the replacement, answered with "$2 at $1".
                ' The returned frmShow is the last dialog, so "joe@example" becomes "example at
                ' joe".
                Dim shown As frmShow = LastDialog(AddressOf form.cmdReplace.PerformClick, Reply("$2 at $1"))
                Assert.Equal("Results Of Replacement", shown.Text)
                Assert.Equal("example at joe and test at ann", shown.txtResults.Text)
                form.txtRegex.Text = BadPattern
                ' With a bad pattern, the prompt is still answered. The last dialog is then a
                ' message box carrying the parser's own text.
                Assert.Equal(ParserMessage(), MessageText(LastDialog(AddressOf form.cmdReplace.PerformClick, Reply("x"))))
            End Sub)
    End Sub

    <Fact>
    Sub SplitShowsOnePieceALine()
        Run(Sub(form)
                form.txtSubject.Text = "a, b ,c"
                form.txtRegex.Text = "\s*,\s*"
                Dim shown As frmShow = LastDialog(AddressOf form.cmdSplit.PerformClick)
                Assert.Equal("Results Of Split", shown.Text)
                ' The pieces are "a", "b" and "c". The trailing empty element means each piece is
                ' followed by a line break, the last one included.
                Assert.Equal({"a", "b", "c", ""}, shown.txtResults.Text.Split({vbCrLf}, StringSplitOptions.None))
                form.txtRegex.Text = BadPattern
                Assert.Equal(ParserMessage(), MessageText(LastDialog(AddressOf form.cmdSplit.PerformClick)))
            End Sub)
    End Sub

    <Fact>
    Sub AnEmptyFieldIsReportedAndNothingIsShown()
        Run(Sub(form)
                ' LastDialog is given no earlier answers, so Answer fails if anything opens before
                ' or after the message box. This is what shows that no prompt or result window
                ' appears.
                Assert.Equal("Please create a regular expression first!", MessageText(LastDialog(AddressOf form.cmdReplace.PerformClick)))
                form.txtRegex.Text = "a"
                ' Once the pattern is filled in, Split reports the missing target instead.
                Assert.Equal("Please enter a target string to search in first!", MessageText(LastDialog(AddressOf form.cmdSplit.PerformClick)))
            End Sub)
    End Sub

    <Fact>
    Sub SaveAndRecallRestorePatternTargetAndOptions()
        Run(Sub(form)
                ' Every later save and recall in this test uses this unique folder, so files from
                ' other runs cannot appear in the list.
                Dim folder = DataFolder()
                Dim listed As Object() = Nothing
                ' Before the first save there is no folder, and nothing is listed.
                Answer(AddressOf form.mnuRecallSavedRegex.PerformClick, Sub(recall)
                                                                            ' The items are copied before Close, so the
                                                                            ' assertion can run after Answer returns.
                                                                            listed = CType(recall, frmRecall).ListBox1.Items.Cast(Of Object).ToArray()
                                                                            recall.Close()
                                                                        End Sub)
                Assert.Empty(listed)
                form.txtSubject.Text = Target
                form.txtRegex.Text = Emails
                form.chkInsensitive.Checked = True
                form.chkDotAll.Checked = True
                Save(form, "emails")
                ' Only the first line of the saved file is checked, and it records the two boxes
                ' ticked above.
                Assert.Equal("REOPTS=9", IO.File.ReadAllLines(folder & "emails.regex")(0))

                ' New clears the text boxes and options, so anything seen after the recall must
                ' come from the file.
                form.mnuNew.PerformClick()
                Answer(AddressOf form.mnuRecallSavedRegex.PerformClick, Sub(recall)
                                                                            Dim list = CType(recall, frmRecall).ListBox1
                                                                            listed = list.Items.Cast(Of Object).ToArray()
                                                                            list.SelectedIndex = 0
                                                                            ' A double-click has no PerformClick, so
                                                                            ' OnDoubleClick is called directly. The answer does
                                                                            ' not close the dialog itself, so the double-click
                                                                            ' on the selected item must close it, or the modal
                                                                            ' loop would never return.
                                                                            Raise(list, "OnDoubleClick", EventArgs.Empty)
                                                                        End Sub)
                Assert.Equal({"emails"}, listed)
                Assert.Equal(Emails, form.txtRegex.Text)
                Assert.Equal(Target, form.txtSubject.Text)
                ' The order is insensitive, extended, multiline, dot-all. Only the two boxes saved
                ' as checked come back checked.
                Assert.Equal({True, False, False, True}, {form.chkInsensitive.Checked, form.chkExtended.Checked, form.chkMultiline.Checked, form.chkDotAll.Checked})
                ' The recalled pattern and target are matched at once.
                Assert.Equal("Matches (2 total)", form.treeMatches.Nodes(0).Text)
            End Sub)
    End Sub

    <Fact>
    Sub DeleteKeyRemovesTheSavedFile()
        Run(Sub(form)
                Dim folder = DataFolder()
                form.txtRegex.Text = "x"
                Save(form, "gone")
                form.mnuNew.PerformClick()
                ' Starting at -1 means the assertion fails if the answer never runs.
                Dim left As Integer = -1
                Answer(AddressOf form.mnuRecallSavedRegex.PerformClick, Sub(recall)
                                                                            Dim list = CType(recall, frmRecall).ListBox1
                                                                            list.SelectedIndex = 0
                                                                            ' Delete on the selected item removes both the list
                                                                            ' entry and the file. The dialog stays open, so the
                                                                            ' answer closes it.
                                                                            Raise(list, "OnKeyUp", New KeyEventArgs(Keys.Delete))
                                                                            left = list.Items.Count
                                                                            recall.Close()
                                                                        End Sub)
                Assert.Equal(0, left)
                Assert.False(IO.File.Exists(folder & "gone.regex"))
                ' Deleting does not load the pattern, which New had already cleared.
                Assert.Equal("", form.txtRegex.Text)
            End Sub)
    End Sub

    ''' <summary>
    ''' Points the program at a new temporary data folder, not yet created.
    ''' </summary>
    Private Shared Function DataFolder() As String
        ' The trailing separator is needed because callers append a file name directly, as in
        ' folder & "emails.regex".
        Consts.AppDataDir = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()) & IO.Path.DirectorySeparatorChar
        Return Consts.AppDataDir
    End Function

    Private Shared Sub Save(ByVal form As frmRegex, ByVal name As String)
        ' The name prompt is answered, and the success message box must follow it.
        Assert.Equal("Successfully Saved Regular Expression", MessageText(LastDialog(AddressOf form.mnuSaveRegex.PerformClick, Reply(name))))
    End Sub
End Class
