' Windows Forms tester for .NET regular expressions: the user types a pattern and a subject text,
' and four checkboxes keep the RegexOptions value in reopt in step with their state. Edits and
' option changes funnel into TryForMatch, which selects the first match in the subject and calls
' UpdateResultsText to rebuild the match tree, or pops an error balloon when the pattern does not
' parse. The fields reopt, match and matches are shared by the matching, navigation, tree and
' timing handlers. Replace and Split show their output in a frmShow dialog. Save and Recall store
' the options number, pattern and subject as a marked-up text file under the folder that Load
' places in Consts.AppDataDir, so Load must run before either.
Imports System.Text.RegularExpressions

Public Class frmRegex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Offered as the default in the save prompt; each successful prompt replaces it, so the last
    ''' name used is suggested again.
    ''' </summary>
    Dim lastSavedName As String = "New Regex"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' New on an enum yields zero, so matching starts with RegexOptions.None until a checkbox adds
    ''' a flag.
    ''' </summary>
    Private reopt As New System.Text.RegularExpressions.RegexOptions
    ''' <summary>
    ''' Holds the current match: TryForMatch and cmdFirstMatch set it to the first one, and
    ''' cmdNextMatch advances it.
    ''' </summary>
    Private match As System.Text.RegularExpressions.Match
    ''' <summary>
    ''' Every match from the last TryForMatch or timing run; UpdateResultsText builds the tree from
    ''' it.
    ''' </summary>
    Private matches As System.Text.RegularExpressions.MatchCollection
    Private b As New Balloon
    Private t As New Timer

    ''' <summary>
    ''' The entry point runs the form's message loop on a single-threaded apartment thread, as
    ''' Windows Forms requires.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmRegex())
    End Sub

    Private Sub frmRegex_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearTree()
        ' The trailing backslash lets save and load append a file name directly.
        Consts.AppDataDir = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & Consts.AppFolder & "\"
        t.Create()  'Start the timer
        t.Kill()    'Immediately stop it.  We just wanted a reference for speed
    End Sub

    ''' <summary>
    ''' Checking ORs the flag in. Unchecking XORs it out, which clears it because the checked branch
    ''' set it earlier, so box and flag stay in step.
    ''' </summary>
    Private Sub chkDotAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDotAll.CheckedChanged
        If chkDotAll.Checked Then
            reopt = reopt Or RegexOptions.Singleline
        Else
            reopt = reopt Xor RegexOptions.Singleline
        End If
        TryForMatch()
    End Sub

    Private Sub chkExtended_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExtended.CheckedChanged
        If chkExtended.Checked Then
            reopt = reopt Or RegexOptions.IgnorePatternWhitespace
        Else
            reopt = reopt Xor RegexOptions.IgnorePatternWhitespace
        End If
        TryForMatch()
    End Sub
    Private Sub chkMultiline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultiline.CheckedChanged
        If chkMultiline.Checked Then
            reopt = reopt Or RegexOptions.Multiline
        Else
            reopt = reopt Xor RegexOptions.Multiline
        End If
        TryForMatch()
    End Sub
    Private Sub chkInsensitive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInsensitive.CheckedChanged
        If chkInsensitive.Checked Then
            reopt = reopt Or RegexOptions.IgnoreCase
        Else
            reopt = reopt Xor RegexOptions.IgnoreCase
        End If
        TryForMatch()
    End Sub


    Private Sub txtRegex_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRegex.TextChanged
        ' Removes any error balloon from an earlier bad pattern as soon as the pattern is edited.
        b.Destroy()
        ' Pattern edits rematch only when the real-time menu item is checked. Subject edits below
        ' always rematch.
        If mnuRealTimeMatching.Checked Then TryForMatch()
    End Sub

    Private Sub txtSubject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubject.TextChanged
        Dim oldss As Integer
        ' TryForMatch moves the selection onto the first match. The caret is saved and restored,
        ' and the highlight dropped, so typing continues where it was.
        oldss = txtSubject.SelectionStart
        TryForMatch()
        txtSubject.SelectionStart = oldss
        txtSubject.SelectionLength = 0
    End Sub

    Private Sub cmdNextMatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNextMatch.Click
        Try
            ' When no next match exists, NextMatch gives an empty match with Index 0, so the
            ' selection stays put. A Nothing match from before any search raises an exception that
            ' the empty Catch ignores.
            match = match.NextMatch
            If match.Index > 0 Then
                txtSubject.SelectionStart = match.Index
                txtSubject.SelectionLength = match.Length
                txtSubject.ScrollToCaret()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cmdFirstMatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFirstMatch.Click
        TryForMatch()
        Try
            ' Resets match to the first hit so Next Match walks from the start again, even with
            ' real-time matching off.
            match = System.Text.RegularExpressions.Regex.Match(txtSubject.Text, txtRegex.Text, reopt)
            txtSubject.SelectionStart = match.Index
            txtSubject.SelectionLength = match.Length
        Catch ex As Exception
            ' A bad pattern is pointed out by the balloon that TryForMatch shows.
        End Try
    End Sub

    Private Sub cmdReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReplace.Click
        ' Both boxes must be filled before a replacement is attempted.
        If txtRegex.Text = "" Then
            MsgBox("Please create a regular expression first!", vbExclamation, "Error")
            Exit Sub
        End If

        If txtSubject.Text = "" Then
            MsgBox("Please enter a target string to search in first!", vbExclamation, "Error")
            Exit Sub
        End If

        ' InputBox returns an empty string on Cancel, so cancelling still runs the replace, with
        ' empty replacement text. Replace also expands group references such as $1 in this text.
        Dim replacement As String = InputBox("Enter Replacement Text:", "Regex Replacement", "replacement text")
        Dim frm As New frmShow
        frm.Text = "Results Of Replacement"
        Try
            ' An unparseable pattern throws here, so the error is shown and the result dialog
            ' never opens.
            frm.txtResults.Text = System.Text.RegularExpressions.Regex.Replace(txtSubject.Text, txtRegex.Text, replacement, reopt)
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "Bad Regular Expression")
            Exit Sub
        End Try
        frm.ShowDialog(Me)
    End Sub

    Private Sub cmdSplit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSplit.Click
        If txtRegex.Text = "" Then
            MsgBox("Please create a regular expression first!", vbExclamation, "Error")
            Exit Sub
        End If

        If txtSubject.Text = "" Then
            MsgBox("Please enter a target string to search in first!", vbExclamation, "Error")
            Exit Sub
        End If
        Dim frm As New frmShow
        Dim il As Integer
        frm.Text = "Results Of Split"

        Dim str() As String
        Try
            ' Each piece becomes one CRLF-ended line in the result box. For example, "," on
            ' "a,b,,c" gives a, b, an empty line, and c. Captured groups in the pattern also
            ' appear as pieces.
            str = System.Text.RegularExpressions.Regex.Split(txtSubject.Text, txtRegex.Text, reopt)
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "Bad Regular Expression")
            Exit Sub
        End Try
        For il = 0 To str.GetUpperBound(0)
            With frm.txtResults
                .Text &= str(il) & vbCrLf
            End With
        Next
        frm.ShowDialog(Me)
    End Sub


    Private Sub TryForMatch()
        ' If either box is empty, the tree is reset to its bare "Matches" node and nothing is
        ' selected.
        If txtRegex.Text = "" Or txtSubject.Text = "" Then
            ClearTree()
            Exit Sub
        End If
        Try
            If System.Text.RegularExpressions.Regex.IsMatch(txtSubject.Text, txtRegex.Text, reopt) Then
                'If we have a match, highlight it and display info
                matches = System.Text.RegularExpressions.Regex.Matches(txtSubject.Text, txtRegex.Text, reopt)
                ' Match returns the same first hit as matches(0). Selecting it and scrolling to
                ' the caret brings that hit into view before the tree is built.
                match = System.Text.RegularExpressions.Regex.Match(txtSubject.Text, txtRegex.Text, reopt)
                txtSubject.SelectionStart = match.Index
                txtSubject.SelectionLength = match.Length
                txtSubject.ScrollToCaret()
                UpdateResultsText()
            Else
                'No match, de-select the text and clear results
                txtSubject.SelectionLength = 0
                ClearTree()
            End If
        Catch ex As Exception
            'If we have a syntax error, point it out using a tooltip, and clear the match result
            With b
                .Style = Balloon.ttStyleEnum.TTBalloon
                .Icon = Balloon.ttIconType.TTIconError
                .Title = "Bad Regular Expression"
                .TipText = ex.Message
                .PopupOnDemand = True
                ' An invalid pattern makes the Regex calls throw, and the message is shown in a
                ' balloon anchored to the pattern box's window handle. The next edit to that box
                ' destroys the balloon.
                .CreateToolTip(txtRegex.Handle.ToInt32)
                .Show(txtRegex.Left + 5, txtRegex.Top + txtRegex.Size.Height - 30, txtRegex.Handle.ToInt32)
            End With
            ClearTree()
        End Try
    End Sub
    Private Sub UpdateResultsText()
        Dim intCount1 As Integer
        Dim intCount2 As Integer

        ClearTree()
        ' ClearTree leaves a placeholder node at index 0. Removing it lets root become Nodes(0),
        ' which the checks below compare against by reference.
        treeMatches.Nodes(0).Remove()   'Remove initial "Matches" node. Replace it with a descriptive node
        Dim root As TreeNode = treeMatches.Nodes.Add("Matches (" & matches.Count.ToString & " total)")

        ' Builds root > "Match i" > optional "k Submatches" > "Submatch j" > Start, Length and
        ' text, with the match text as the last child of each match node. Match nodes are added in
        ' order, so Nodes(intCount1) is the node for matches(intCount1).
        For intCount1 = 0 To matches.Count - 1

            treeMatches.Nodes(0).Nodes.Add("Match " & Convert.ToString(intCount1 + 1)) 'Name the node to the match number

            ' Groups includes group 0, the whole match, so numbered submatches run from 1. For
            ' example, (a)(b) on "ab ab" gives 2 matches, each with Groups.Count 3, labelled "2
            ' Submatches".
            If matches(intCount1).Groups.Count > 1 Then
                treeMatches.Nodes(0).Nodes(intCount1).Nodes.Add(Convert.ToString(matches(intCount1).Groups.Count - 1) & " Submatches")
                For intCount2 = 1 To matches(intCount1).Groups.Count - 1
                    treeMatches.Nodes(0).Nodes(intCount1).Nodes(0).Nodes.Add("Submatch " & intCount2.ToString)  'intCount2 is the current submatch group
                    treeMatches.Nodes(0).Nodes(intCount1).Nodes(0).Nodes(intCount2 - 1).Nodes.Add("Start: " & matches(intCount1).Groups(intCount2).Index.ToString)
                    treeMatches.Nodes(0).Nodes(intCount1).Nodes(0).Nodes(intCount2 - 1).Nodes.Add("Length: " & matches(intCount1).Groups(intCount2).Length.ToString)
                    ' Line breaks in captured text are shown as {CRLF} so each node stays on one
                    ' line.
                    treeMatches.Nodes(0).Nodes(intCount1).Nodes(0).Nodes(intCount2 - 1).Nodes.Add(Replace(matches(intCount1).Groups(intCount2).ToString, vbCrLf, "{CRLF}"))
                    ' DoEvents lets the window repaint while a large tree is being built. An edit
                    ' handled meanwhile rebuilds the tree, and this pass then stops.
                    Application.DoEvents()
                    If treeMatches.Nodes(0) IsNot root Then Exit Sub
                Next
            End If

            treeMatches.Nodes(0).Nodes(intCount1).Nodes.Add(Replace(matches(intCount1).ToString, vbCrLf, "{CRLF}")) 'Add the text of the match to the subnode
            treeMatches.Nodes(0).Nodes(intCount1).Expand()
            ' The same yield and stop check runs once per match, so matches without groups still
            ' let the window repaint and stop early.
            Application.DoEvents()
            If treeMatches.Nodes(0) IsNot root Then Exit Sub
        Next
        treeMatches.Nodes(0).Expand()
    End Sub

    Private Sub ClearTree()
        treeMatches.Nodes.Clear()
        treeMatches.Nodes.Add("Matches")
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        ' Clearing both boxes fires their TextChanged handlers, and with both empty, TryForMatch
        ' just resets the tree.
        txtRegex.Text = ""
        txtSubject.Text = ""
        uncheckAll()
        ClearTree()
    End Sub

    ''' <summary>
    ''' End halts the whole program at once instead of closing the form normally.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        End
    End Sub
    Private Sub mnuSaveRegex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveRegex.Click
        Dim fname As String = InputBox("Enter a name for the regular expression", "Save Regex", lastSavedName)
        ' Cancel or an empty name abandons the save. Otherwise the name is used as the file name,
        ' and StreamWriter overwrites any existing file with that name.
        If fname = "" Then Exit Sub
        lastSavedName = fname

        If Not System.IO.Directory.Exists(Consts.AppDataDir) Then 'Check if app dir exists
            Try
                System.IO.Directory.CreateDirectory(Consts.AppDataDir) 'If not, create it
            Catch ex As Exception
                MsgBox("Unable to create data folder " & Consts.AppDataDir & " for data storage.", vbCritical, "Error")
                Exit Sub
            End Try
        End If

        'Build the option number
        Dim reoptInt As Integer
        ' The number is built from the checkboxes, not from reopt. LoadRegex recovers each option
        ' with And, so each constant must be a distinct bit.
        If chkInsensitive.Checked Then reoptInt += Consts.REOPT_NOCASE 'Add 1 if we are case insensitive
        If chkExtended.Checked Then reoptInt += Consts.REOPT_EXTENDED 'Add 2 if we are extended
        If chkMultiline.Checked Then reoptInt += Consts.REOPT_MULTILINE 'Add 4 if we are multiline
        If chkDotAll.Checked Then reoptInt += Consts.REOPT_DOTALL 'Add 8 if we match . with all

        Try
            'Write the file
            Dim f As New System.IO.StreamWriter(Consts.AppDataDir & fname & ".regex") 'Create new writer
            f.WriteLine("REOPTS=" & reoptInt.ToString) 'Write the options number
            f.WriteLine("--BEGIN REGEX--") 'Begin beginning
            ' The pattern and the subject each end with an extra CRLF before their closing marker.
            ' LoadRegex's parsing and Trim depend on that layout.
            f.Write(txtRegex.Text & vbCrLf) 'Write the regex
            f.WriteLine("--END REGEX--") 'End beginning
            f.WriteLine("--BEGIN DATA--") 'Begin the subject
            f.Write(txtSubject.Text & vbCrLf)
            f.WriteLine("--END DATA--") 'End the subject
            f.Close()
            MsgBox("Successfully Saved Regular Expression", vbInformation, "Saved")
        Catch ex As Exception
            MsgBox("Unable to write to file " & Consts.AppDataDir & fname & ".regex", vbCritical, "Error")
        End Try
    End Sub

    Private Sub mnuRecallSavedRegex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecallSavedRegex.Click
        Dim frm As New frmRecall
        frm.ShowDialog(Me)
        If Not Consts.selectedRegex = "" Then
            LoadRegex(Consts.selectedRegex)
            TryForMatch()
        End If
    End Sub

    Private Sub LoadRegex(ByVal file As String)
        Dim contents As String
        ' Clearing the boxes first means an option missing from the file ends up off. Each Checked
        ' change also updates reopt through its handler.
        uncheckAll()
        Try
            Dim reader As New System.IO.StreamReader(Consts.AppDataDir & file & ".regex")
            contents = reader.ReadToEnd
            reader.Close()
        Catch ex As Exception
            MsgBox("Unable to open file for reading", vbCritical, "Error")
            Exit Sub
        End Try

        Dim re As New System.Text.RegularExpressions.Regex("REOPTS=(\d+)", System.Text.RegularExpressions.RegexOptions.Singleline Or System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Dim m As System.Text.RegularExpressions.Match
        Dim reoptnum As Integer
        If re.IsMatch(contents) Then 'Find the regex options
            m = re.Match(contents)
            ' The digits after REOPTS= are converted to a 16-bit integer before the bit tests.
            reoptnum = Convert.ToInt16(m.Groups(1).ToString)
            If reoptnum And Consts.REOPT_NOCASE Then chkInsensitive.Checked = True
            If reoptnum And Consts.REOPT_EXTENDED Then chkExtended.Checked = True
            If reoptnum And Consts.REOPT_MULTILINE Then chkMultiline.Checked = True
            If reoptnum And Consts.REOPT_DOTALL Then chkDotAll.Checked = True
        Else
            MsgBox("Unable to find regular expression options in saved file.", vbCritical, "Error")
        End If

        ' With Singleline, the lazy group spans lines and stops at the first end marker. The \s
        ' after the begin marker takes only the CR, so the group starts with LF and ends with CR,
        ' and Trim removes both, along with any outer whitespace in the text itself.
        re = New System.Text.RegularExpressions.Regex("--BEGIN REGEX--\s(.*?)\s--END REGEX--", System.Text.RegularExpressions.RegexOptions.Singleline) 'Parse the regex itself
        If re.IsMatch(contents) Then
            m = re.Match(contents)
            ' Assigning the text fires txtRegex_TextChanged, which rematches if real-time matching
            ' is on.
            txtRegex.Text = m.Groups(1).ToString.Trim
        Else
            MsgBox("Unabe to find regular expression in saved file.", vbCritical, "Error")
        End If

        re = New System.Text.RegularExpressions.Regex("--BEGIN DATA--\s(.*?)\s--END DATA--", System.Text.RegularExpressions.RegexOptions.Singleline) 'Parse the regex subject
        If re.IsMatch(contents) Then
            m = re.Match(contents)
            ' A missing data section is not reported, and the subject keeps its current text.
            txtSubject.Text = m.Groups(1).ToString.Trim
        End If
    End Sub

    ''' <summary>
    ''' Only boxes that were checked fire CheckedChanged, so reopt loses only the flags that were
    ''' set.
    ''' </summary>
    Private Sub uncheckAll()
        chkInsensitive.Checked = False
        chkExtended.Checked = False
        chkMultiline.Checked = False
        chkDotAll.Checked = False
    End Sub

    ''' <summary>
    ''' This flag is read only by txtRegex_TextChanged.
    ''' </summary>
    Private Sub mnuRealTimeMatching_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRealTimeMatching.Click
        If mnuRealTimeMatching.Checked Then
            mnuRealTimeMatching.Checked = False
        Else
            mnuRealTimeMatching.Checked = True
        End If
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        MsgBox("Visual Regexps Version 1.5" & vbCrLf & "Author: Sample Author" & vbCrLf & "Website: www.regextool.example" & vbCrLf & "Copyright: 2005 Sample Author", vbInformation, "About")
    End Sub

    Private Sub mnuTimeExecution_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTimeExecution.Click
        Try
            ' The timed span covers building the match collection and the search forced by Count.
            ' A bad pattern throws before Kill, so no time is reported.
            t.Create()
            matches = System.Text.RegularExpressions.Regex.Matches(txtSubject.Text, txtRegex.Text, reopt)
            ' The collection finds its matches only when read, so Count does the search inside the timing.
            Dim found As Integer = matches.Count
            t.Kill()
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "Bad Regular Expression")
            Exit Sub
        End Try
        ' Elapsed is read after Kill, and the message reports it in milliseconds.
        MsgBox("Took " & t.Elapsed.ToString & " milliseconds to find all matches.", vbInformation, "Timer")
    End Sub
End Class
