Imports System.Reflection

''' <summary>
''' Drives the program's windows as a user would, without a test waiting on a modal dialog.
''' </summary>
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
Module Ui
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' The program's default form instances, as its own code reaches them.
    ''' </summary>
    Public ReadOnly Property Forms As WoodLot_app.My.MyProject.MyForms
        Get
            Return WoodLot_app.My.MyProject.Forms
        End Get
    End Property

    Public Sub Click(ByVal control As Control)
        Raise(control, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Types a value into a grid cell through its editing control, as a user does; typing into
    ''' the grid's new-row line commits it. The checks that a focus change raises on the way are
    ''' answered with OK.
    ''' </summary>
    Public Sub Type(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As Integer, ByVal value As String)
        MoveFocus(grid)
        Answer(Sub()
                   grid.CurrentCell = grid.Rows(row).Cells(column)
                   grid.BeginEdit(True)
                   grid.EditingControl.Text = value
                   grid.NotifyCurrentCellDirty(True)
                   grid.EndEdit()
               End Sub)
    End Sub

    ''' <summary>
    ''' Moves the focus as a click would; the checks that run on leaving the old control are
    ''' answered with OK.
    ''' </summary>
    Public Sub MoveFocus(ByVal control As Control)
        Answer(Sub()
                   control.Focus()
                   Application.DoEvents()
               End Sub)
    End Sub

    ''' <summary>
    ''' Raises one of a control's events through its On... method, as the user's action would.
    ''' </summary>
    Public Sub Raise(ByVal control As Control, ByVal method As String, ByVal args As EventArgs)
        control.GetType.GetMethod(method, Hidden, Nothing, {args.GetType}, Nothing).Invoke(control, {args})
    End Sub

    ''' <summary>
    ''' Runs action; each modal window it opens (those already showing are left alone) is handed
    ''' in turn to the next answer, which closes it. A message box that comes while a window of
    ''' the program is awaited, or with no answer left, is acknowledged with OK; any other window
    ''' with no answer left is cancelled. Returns the texts of the message boxes.
    ''' </summary>
    Public Function Answer(ByVal action As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim texts As New List(Of String)
        Dim failure As Exception = Nothing
        Dim pending As New Queue(Of Action(Of Form))(answers)
        ' A closed default instance may still be listed; it is answered when it opens again.
        Dim handled As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                    If f.Modal AndAlso f.Visible AndAlso handled.Add(f) Then
                        Dim text = f.GetType.GetField("msgbox_text", Hidden)
                        If text IsNot Nothing Then texts.Add(CStr(text.GetValue(f)))
                        Try
                            If text IsNot Nothing AndAlso (pending.Count = 0 OrElse WindowAnswers.Contains(pending.Peek)) Then
                                f.DialogResult = DialogResult.OK
                            ElseIf pending.Count > 0 Then
                                pending.Dequeue()(f)
                            Else
                                f.DialogResult = DialogResult.Cancel
                            End If
                        Catch ex As Exception
                            If failure Is Nothing Then failure = ex
                            f.DialogResult = DialogResult.Cancel
                        End Try
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
        End Try
        If failure IsNot Nothing Then Throw New Exception("answer failed", failure)
        Return texts
    End Function

    Public ReadOnly OK As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.OK

    ''' <summary>
    ''' Answers a file dialog with a path, typed into its file name box.
    ''' </summary>
    Public Function FileName(ByVal path As String) As Action(Of Form)
        Return Sub(f)
                   Dim dialog = f.GetType.GetField("owner", Hidden).GetValue(f)
                   CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dialog), ComboBox).Text = path
                   GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Hidden).Invoke(dialog, {Nothing, EventArgs.Empty})
               End Sub
    End Function

    ''' <summary>
    ''' Answers a window of the program by running steps in it, then leaves it open for them to
    ''' close.
    ''' </summary>
    Public Function InWindow(Of T As Form)(ByVal steps As Action(Of T)) As Action(Of Form)
        Dim answer As Action(Of Form) = Sub(f) steps(CType(f, T))
        WindowAnswers.Add(answer)
        Return answer
    End Function

    Private ReadOnly WindowAnswers As New HashSet(Of Action(Of Form))

    ''' <summary>
    ''' Opens a window of the program with a button, runs steps in it, then closes it.
    ''' </summary>
    Public Sub Opened(Of T As Form)(ByVal button As Button, ByVal steps As Action(Of T))
        Answer(Sub() Click(button), InWindow(Of T)(Sub(f)
                                                      steps(f)
                                                      f.Close()
                                                  End Sub))
    End Sub

    ''' <summary>
    ''' Clicks a Generate button and returns the text the submission preview shows, saved first
    ''' through the preview's Save button when saveTo is given.
    ''' </summary>
    Public Function Preview(ByVal generate As Button, Optional ByVal saveTo As String = Nothing) As String
        Dim text As String = Nothing
        Answer(Sub() Click(generate), InWindow(Of WoodLot_app.SubmissionPreview)(Sub(p)
                                                                                   text = p.txtSubmission.Text
                                                                                   If saveTo IsNot Nothing Then Answer(Sub() Click(p.btnSave), FileName(saveTo))
                                                                                   Click(p.btnClose)
                                                                               End Sub))
        Return text
    End Function

    ''' <summary>
    ''' Runs action under a culture that writes decimal commas, as a user's machine may.
    ''' </summary>
    Public Sub InCommaCulture(ByVal action As Action)
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            action()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ''' <summary>
    ''' Leaves a text box holding value, as the user does, and returns the colour its check gives.
    ''' </summary>
    Public Function Leaving(ByVal box As TextBox, ByVal value As String) As Color
        box.Text = value
        Answer(Sub() Raise(box, "OnLeave", EventArgs.Empty), OK)
        Return box.ForeColor
    End Function
End Module
