''' <summary>
''' Tests how frmRegex matches as the pattern, target and options change, through the Matches tree,
''' the selection in the target box and the error balloon. Each test runs inside Run with a live
''' form. Tree contents are compared as Nodes' flat list, in which each node comes before its
''' children. Setting a text box's Text or a check box's Checked fires the form's own handlers, so
''' the tree is already rebuilt when the assertions run.
''' </summary>
Public Class MatchingTests
    <Fact>
    Sub StartShowsAnEmptyTree()
        Run(Sub(form)
                ' A new form has only the root node, with no count and no children.
                Assert.Equal({"Matches"}, Nodes(form.treeMatches))
            End Sub)
    End Sub

    <Fact>
    Sub PatternEditListsMatchesAndGroupsAndSelectsTheFirst()
        Run(Sub(form)
                form.txtSubject.Text = Target
                form.txtRegex.Text = Emails
                ' Each submatch lists its start, length and text. For the target "joe@example and
                ' ann@test", "example" starts at 4 (after "joe@") with length 7, and "ann" starts
                ' at 16. The whole match text comes after its submatches.
                Assert.Equal({"Matches (2 total)",
                              "Match 1", "2 Submatches",
                              "Submatch 1", "Start: 0", "Length: 3", "joe",
                              "Submatch 2", "Start: 4", "Length: 7", "example", "joe@example",
                              "Match 2", "2 Submatches",
                              "Submatch 1", "Start: 16", "Length: 3", "ann",
                              "Submatch 2", "Start: 20", "Length: 4", "test", "ann@test"},
                             Nodes(form.treeMatches))
                ' The first match is selected in the target box.
                Assert.Equal("joe@example", form.txtSubject.SelectedText)
            End Sub)
    End Sub

    <Fact>
    Sub TargetEditRematches()
        Run(Sub(form)
                form.txtRegex.Text = Emails
                ' Editing the target also rematches, not only editing the pattern.
                form.txtSubject.Text = Target
                Assert.Equal("Matches (2 total)", form.treeMatches.Nodes(0).Text)
                ' Typing at the start keeps the rest of the target.
                form.txtSubject.SelectionStart = 0
                ' If the rematch left "joe@example" selected, "Y" would replace it. The expected
                ' "XY" followed by the target shows the caret stays just after the inserted "X".
                form.txtSubject.SelectedText = "X"
                form.txtSubject.SelectedText = "Y"
                Assert.Equal("XY" & Target, form.txtSubject.Text)
            End Sub)
    End Sub

    <Fact>
    Sub CaseInsensitiveBoxAddsAndRemovesItsFlag()
        Run(Sub(form)
                form.txtSubject.Text = "abc"
                form.txtRegex.Text = "ABC"
                ' Matching is case-sensitive by default, so "ABC" finds nothing in "abc".
                Assert.Equal({"Matches"}, Nodes(form.treeMatches))
                form.chkInsensitive.Checked = True
                Assert.Equal("Matches (1 total)", form.treeMatches.Nodes(0).Text)
                form.chkInsensitive.Checked = False
                Assert.Equal({"Matches"}, Nodes(form.treeMatches))
            End Sub)
    End Sub

    <Fact>
    Sub NextAndFirstMatchMoveTheSelection()
        Run(Sub(form)
                form.txtSubject.Text = Target
                form.txtRegex.Text = Emails
                form.cmdNextMatch.PerformClick()
                Assert.Equal("ann@test", form.txtSubject.SelectedText)
                form.cmdFirstMatch.PerformClick()
                Assert.Equal("joe@example", form.txtSubject.SelectedText)
                form.txtRegex.Text = BadPattern
                ' With a bad pattern, First Match leaves the earlier selection unchanged.
                form.cmdFirstMatch.PerformClick()
                Assert.Equal("joe@example", form.txtSubject.SelectedText)
            End Sub)
    End Sub

    <Fact>
    Sub NewRegexClearsEverything()
        Run(Sub(form)
                form.txtSubject.Text = Target
                form.txtRegex.Text = Emails
                form.chkMultiline.Checked = True
                ' New also resets the option boxes and empties the tree down to its root.
                form.mnuNew.PerformClick()
                Assert.Equal("", form.txtRegex.Text)
                Assert.Equal("", form.txtSubject.Text)
                Assert.False(form.chkMultiline.Checked)
                Assert.Equal({"Matches"}, Nodes(form.treeMatches))
            End Sub)
    End Sub

    <Fact>
    Sub WithoutRealTimeMatchingAPatternEditLeavesTheTree()
        Run(Sub(form)
                form.txtSubject.Text = Target
                ' Real-time matching is on at the start, since the other tests see matches after a
                ' single edit. This click turns it off.
                form.mnuRealTimeMatching.PerformClick()
                form.txtRegex.Text = Emails
                Assert.Equal({"Matches"}, Nodes(form.treeMatches))
            End Sub)
    End Sub

    <Fact>
    Sub BadPatternRaisesABalloonThatTheNextEditRemoves()
        Run(Sub(form)
                form.txtSubject.Text = Target
                form.txtRegex.Text = BadPattern
                ' The balloon's ToolTip is reached by reflection, through the form's field b and
                ' then its tip field.
                Dim balloon = NonPublic(form, "b")
                Dim tip As ToolTip = NonPublic(balloon, "tip")
                Assert.Equal("Bad Regular Expression", tip.ToolTipTitle)
                Assert.Equal(ToolTipIcon.Error, tip.ToolTipIcon)
                Assert.True(tip.IsBalloon)
                Dim window As Control = NonPublic(tip, "tooltip_window")
                Assert.True(window.Visible)
                Assert.Equal(ParserMessage(), window.Text)
                Assert.Equal({"Matches"}, Nodes(form.treeMatches))

                form.txtRegex.Text = Emails
                ' The next pattern edit hides the balloon, which fits Balloon.Destroy calling
                ' Hide, and the new pattern is matched again.
                Assert.False(window.Visible)
                Assert.Equal("Matches (2 total)", form.treeMatches.Nodes(0).Text)
            End Sub)
    End Sub

    <Fact>
    Sub TimeExecutionReportsMilliseconds()
        Run(Sub(form)
                form.txtSubject.Text = Target
                form.txtRegex.Text = Emails
                Dim message = MessageText(LastDialog(AddressOf form.mnuTimeExecution.PerformClick))
                ' The message must be exactly this sentence around a number that parses as a
                ' Double.
                Dim taken = Text.RegularExpressions.Regex.Match(message, "^Took (.+) milliseconds to find all matches\.$")
                Assert.True(taken.Success, message)
                Assert.True(Double.Parse(taken.Groups(1).Value) >= 0, message)

                ' The time covers the search itself, so a long target reports about as long as the same search here.
                form.txtRegex.Text = ""
                ' The pattern is cleared before this long target is set, and real-time matching is
                ' turned off before the pattern is set. As a result, only the timed command runs
                ' the search.
                form.txtSubject.Text = String.Join(vbCrLf, Enumerable.Repeat(Target, 5000))
                form.mnuRealTimeMatching.PerformClick()
                form.txtRegex.Text = Emails
                message = MessageText(LastDialog(AddressOf form.mnuTimeExecution.PerformClick))
                Dim search = Diagnostics.Stopwatch.StartNew()
                Text.RegularExpressions.Regex.Matches(form.txtSubject.Text, Emails).Count.ToString()
                search.Stop()
                taken = Text.RegularExpressions.Regex.Match(message, "^Took (.+) milliseconds")
                ' The search is repeated directly with Regex. The reported time must exceed a
                ' fifth of that, which shows it includes the search itself.
                Assert.True(Double.Parse(taken.Groups(1).Value) > search.Elapsed.TotalMilliseconds / 5, message & " vs " & search.Elapsed.TotalMilliseconds)

                form.txtRegex.Text = BadPattern
                ' With a bad pattern, the parser's message is shown instead of a time.
                Assert.Equal(ParserMessage(), MessageText(LastDialog(AddressOf form.mnuTimeExecution.PerformClick)))
            End Sub)
    End Sub
End Class
