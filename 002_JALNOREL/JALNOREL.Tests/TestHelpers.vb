Imports System.Reflection

''' <summary>
''' Drives the program's own handlers the way a user would: clicks go through the controls'
''' OnClick, and a modal box or dialog that a handler opens is answered from a WinForms Timer, which
''' ticks inside the modal loop.
''' </summary>
Public Module TestHelpers
    Private Const AnyMember As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>Raises the control's Click event as a mouse click does.</summary>
    Public Sub ClickOn(ByVal ctl As Object)
        CallMember(ctl, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Calls a method of any access level by name.</summary>
    Public Function CallMember(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Do While t IsNot Nothing
            For Each m As MethodInfo In t.GetMethods(AnyMember Or BindingFlags.DeclaredOnly)
                If m.Name = name AndAlso m.GetParameters().Length = args.Length Then
                    Return m.Invoke(If(m.IsStatic, Nothing, target), args)
                End If
            Next
            t = t.BaseType
        Loop
        Throw New MissingMethodException(name)
    End Function

    ''' <summary>
    ''' Answers each modal window that opens while action runs, in order: a file dialog gets the
    ''' next path of answers (OK), a message box the next DialogResult. With answers used up, a
    ''' modal window is cancelled.
    ''' </summary>
    Public Sub Answering(ByVal action As Action, ByVal ParamArray answers() As Object)
        Dim queue As New Queue(Of Object)(answers)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       If f.Modal AndAlso f.Visible AndAlso Not TypeOf f Is JALNOREL.frmMain Then
                                           AnswerNext(f, queue)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
    End Sub

    ''' <summary>The file's bytes as text, or "" when there is none, to compare a file before and after.</summary>
    Public Function ContentOf(ByVal strFile As String) As String
        Return If(File.Exists(strFile), Convert.ToBase64String(File.ReadAllBytes(strFile)), "")
    End Function

    ''' <summary>Gives the modal window the next answer, or a file dialog first the folder of its answer.</summary>
    Private Sub AnswerNext(ByVal f As Form, ByVal queue As Queue(Of Object))
        ' Mono's file dialog makes thumbnails on a thread that calls into this one holding a lock,
        ' which closing the dialog waits for: answer only while holding that lock here, else at a later tick.
        Dim view As Control = f.Controls.Cast(Of Control)().FirstOrDefault(Function(c) c.GetType().Name = "MWFFileView")
        Dim gate As Object = If(view Is Nothing, Nothing, ThumbnailLockOf(view))
        If gate IsNot Nothing AndAlso Not Threading.Monitor.TryEnter(gate) Then Return
        Try
            Dim strFolder As String = If(view Is Nothing, Nothing, CallMember(view, "get_CurrentRealFolder"))
            If strFolder IsNot Nothing AndAlso Not Directory.Exists(strFolder) AndAlso queue.Count > 0 AndAlso TypeOf queue.Peek() Is String Then
                ' It refuses OK in a folder that is gone (a last folder since deleted shows as a
                ' Desktop that may not be there): go to the file's folder first.
                AnswerModal(f, Path.GetDirectoryName(CStr(queue.Peek())))
            Else
                AnswerModal(f, If(queue.Count > 0, queue.Dequeue(), DialogResult.Cancel))
            End If
        Finally
            If gate IsNot Nothing Then Threading.Monitor.Exit(gate)
        End Try
    End Sub

    Private Sub AnswerModal(ByVal f As Form, ByVal answer As Object)
        If TypeOf answer Is DialogResult Then
            f.DialogResult = CType(answer, DialogResult)
            Return
        End If
        ' A file dialog: the path is typed into its file name box, then OK is pressed (a folder's path goes there).
        Dim box As ComboBox = FindFileNameBox(f)
        box.Text = CStr(answer)
        Dim ok As Button = f.AcceptButton
        ok.PerformClick()
    End Sub

    Private Function ThumbnailLockOf(ByVal view As Control) As Object
        Dim creator As Object = view.GetType().GetField("thumbCreator", AnyMember).GetValue(view)
        Return If(creator Is Nothing, Nothing, creator.GetType().GetField("lockobject", AnyMember).GetValue(creator))
    End Function

    Private Function FindFileNameBox(ByVal parent As Control) As ComboBox
        For Each c As Control In parent.Controls
            If c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList Then Return c
        Next
        Return Nothing
    End Function
End Module
