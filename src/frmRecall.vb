''' <summary>
''' Lists saved regexes in the data folder by name and lets the user pick or delete one. A
''' double-click stores the picked name in the shared selectedRegex and closes the form, so the
''' caller reads selectedRegex after the form closes; it is empty unless an item was double-clicked.
''' </summary>
Public Class frmRecall
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmRecall_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListBox1.Left = 0
        ListBox1.Top = 0
        selectedRegex = ""
        Dim strFile As String
        ' The folder is made by the first save, so until then the list stays empty.
        If Not IO.Directory.Exists(AppDataDir) Then Exit Sub
        For Each strFile In IO.Directory.GetFiles(AppDataDir)
            ' The comparison is case-sensitive, so a file ending in ".REGEX" is not listed.
            If strFile.Substring(strFile.Length - 6, 6) = ".regex" Then
                strFile = IO.Path.GetFileName(strFile)
                ' Drops the six-character extension, so "email.regex" shows as "email".
                ListBox1.Items.Add(strFile.Substring(0, strFile.Length - 6))
            End If
        Next
    End Sub

    Private Sub frmRecall_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Offsets are measured from the outer form height, which includes the border and title
        ' bar.
        Label1.Top = Me.Height - 50
        Label1.Left = 5
        Label1.Width = Me.Width
        Label1.BringToFront()
        ListBox1.Height = Me.Height - 40
        ListBox1.Width = Me.Width
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        selectedRegex = ListBox1.SelectedItem.ToString()
        Me.Close()
    End Sub

    Private Sub ListBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Gives the list focus on a right-click, so a following Delete key press reaches the
            ' KeyUp handler.
            ListBox1.Select()
        End If
    End Sub

    Private Sub ListBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.Delete Then
            Try
                ' The path is joined by plain concatenation, so AppDataDir must already end with a
                ' separator; with nothing selected, ToString throws and the error box is shown.
                IO.File.Delete(AppDataDir + ListBox1.SelectedItem.ToString() + ".regex")
                ' Runs only after the file delete succeeds, so the list never drops a name whose
                ' file still exists.
                ListBox1.Items.Remove(ListBox1.SelectedItem.ToString())
            Catch ex As Exception
                MsgBox("Unable to delete file from data directory.", vbCritical, "Error")
            End Try
        End If
    End Sub
End Class
