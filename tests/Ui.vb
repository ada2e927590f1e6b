' Drives the real forms: each test body runs on a thread of its own, and the modal dialogs that
' the program opens are answered from the test through a timer that ticks inside their loop.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Ui
    Public Const Emails As String = "(\w+)@(\w+)"
    Public Const Target As String = "joe@example and ann@test"
    Public Const BadPattern As String = Emails & "["

    ''' <summary>
    ''' The parser's message for BadPattern.
    ''' </summary>
    Function ParserMessage() As String
        Return Assert.Throws(Of ArgumentException)(Function() New Text.RegularExpressions.Regex(BadPattern)).Message
    End Function

    ''' <summary>
    ''' Shows frmRegex as Main creates it, so that its Load runs, and hands it to body.
    ''' </summary>
    Sub Run(ByVal body As Action(Of frmRegex))
        Dim failure As Exception = Nothing
        Dim thread As New Threading.Thread(Sub()
                                               Try
                                                   Using form As New frmRegex
                                                       form.Show()
                                                       Application.DoEvents()
                                                       body(form)
                                                   End Using
                                               Catch ex As Exception
                                                   failure = ex
                                               End Try
                                           End Sub)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Runs action and hands each modal dialog it opens, in turn, to the next answer, which must
    ''' close it. A dialog beyond the answers is closed and fails the test, as does a missing one.
    ''' </summary>
    Sub Answer(ByVal action As Action, ByVal ParamArray answers() As Action(Of Form))
        Dim seen As New List(Of Form)
        Dim unexpected As String = Nothing
        Dim tick As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tick.Tick, Sub()
                                  For Each dialog As Form In Application.OpenForms
                                      If dialog.Modal AndAlso dialog.Visible AndAlso Not seen.Contains(dialog) Then
                                          seen.Add(dialog)
                                          If seen.Count <= answers.Length Then
                                              answers(seen.Count - 1)(dialog)
                                          Else
                                              unexpected = dialog.Text
                                              dialog.Close()
                                          End If
                                          Exit For
                                      End If
                                  Next
                              End Sub
        tick.Start()
        Try
            action()
        Finally
            tick.Dispose()
        End Try
        Assert.True(unexpected Is Nothing, "unexpected dialog: " & unexpected)
        Assert.True(seen.Count = answers.Length, "dialogs opened: " & seen.Count)
    End Sub

    ''' <summary>
    ''' Runs action, answers the dialogs it opens before the last one, and closes and returns that.
    ''' </summary>
    Function LastDialog(ByVal action As Action, ByVal ParamArray before() As Action(Of Form)) As Form
        Dim last As Form = Nothing
        Answer(action, before.Concat({Sub(dialog As Form)
                                          last = dialog
                                          dialog.Close()
                                      End Sub}).ToArray())
        Return last
    End Function

    ''' <summary>
    ''' The text of a message box, which Mono paints rather than holding in a control.
    ''' </summary>
    Function MessageText(ByVal box As Form) As String
        Return NonPublic(box, "msgbox_text")
    End Function

    Function NonPublic(ByVal owner As Object, ByVal field As String) As Object
        Return owner.GetType().GetField(field, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(owner)
    End Function

    ''' <summary>
    ''' Types text into an input box and presses OK.
    ''' </summary>
    Function Reply(ByVal text As String) As Action(Of Form)
        Return Sub(box)
                   For Each c As Control In box.Controls
                       If TypeOf c Is TextBox Then c.Text = text
                   Next
                   CType(box.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Raises a control's event as a user's double-click or key would, through its On... method.
    ''' </summary>
    Sub Raise(ByVal target As Control, ByVal handlerName As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(handlerName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, New Object() {e})
    End Sub

    ''' <summary>
    ''' The texts of all the tree's nodes, each before its children.
    ''' </summary>
    Function Nodes(ByVal tree As TreeView) As List(Of String)
        Dim texts As New List(Of String)
        AddNodes(tree.Nodes, texts)
        Return texts
    End Function

    Private Sub AddNodes(ByVal level As TreeNodeCollection, ByVal texts As List(Of String))
        For Each node As TreeNode In level
            texts.Add(node.Text)
            AddNodes(node.Nodes, texts)
        Next
    End Sub
End Module
