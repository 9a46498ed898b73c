''' <summary>
''' Drives the program's forms as a user would: raises their events and answers the modal boxes
''' (message boxes, file and colour dialogs) that come up, in the order given.
''' </summary>
Friend Module Ui
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    ''' <summary>The text of every modal box answered since the last Expect.</summary>
    Friend ReadOnly Said As New List(Of String)
    Private ReadOnly Answered As New HashSet(Of Form)
    Private WithEvents Ticker As New Timer With {.Interval = 50}

    ''' <summary>Queues answers for the next modal boxes; a box with no answer left is closed with OK.</summary>
    Sub Expect(ParamArray answers As Object())
        Said.Clear()
        Ui.Answers.Clear()
        For Each answer As Object In answers
            If TypeOf answer Is DialogResult Then
                Dim result As DialogResult = CType(answer, DialogResult)
                Ui.Answers.Enqueue(Sub(box) box.DialogResult = result)
            Else
                Ui.Answers.Enqueue(CType(answer, Action(Of Form)))
            End If
        Next
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Not box.Modal OrElse Not box.Visible OrElse Not Answered.Add(box) Then Continue For
            Dim message = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Said.Add(If(message Is Nothing, box.Text, CStr(message.GetValue(box))))
            Dim answer As Action(Of Form) = If(Answers.Count = 0, Sub(unexpected) unexpected.DialogResult = DialogResult.OK, Answers.Dequeue())
            ' Posted, so that an answer that opens another modal box is not inside this tick.
            box.BeginInvoke(answer, box)
        Next
    End Sub

    ''' <summary>Answers a file dialog: types the paths into its file name box and presses Open or Save.</summary>
    Function ChooseFiles(ParamArray paths As String()) As Action(Of Form)
        Return Sub(box)
                   Dim controls As List(Of Control) = Descendants(box)
                   controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text =
                       If(paths.Length = 1, paths(0), String.Join(" ", paths.Select(Function(p) """" & p & """")))
                   controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
               End Sub
    End Function

    ''' <summary>Answers a colour dialog: clicks the swatch of that colour and presses OK.</summary>
    Function PickColor(color As Drawing.Color) As Action(Of Form)
        Return Sub(box)
                   Dim controls As List(Of Control) = Descendants(box)
                   Dim swatch As Control = controls.First(
                       Function(c) c.GetType().Name = "SmallColorControl" AndAlso
                                   CType(c.GetType().GetField("internalcolor", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(c), Drawing.Color).ToArgb() = color.ToArgb())
                   Fire(swatch, "Click", EventArgs.Empty)
                   controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
               End Sub
    End Function

    Private Function Descendants(control As Control) As List(Of Control)
        Dim found As New List(Of Control) From {control}
        For Each child As Control In control.Controls
            found.AddRange(Descendants(child))
        Next
        Return found
    End Function

    ''' <summary>Raises a control's event through its protected On... method, as a click or drop would.</summary>
    Sub Fire(control As Control, eventName As String, args As EventArgs)
        control.GetType().GetMethod("On" & eventName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance,
                                    Nothing, {args.GetType()}, Nothing).Invoke(control, {args})
    End Sub

    ''' <summary>Drops files and folders on a control.</summary>
    Sub Drop(control As Control, ParamArray paths As String())
        Dim data As New DataObject(DataFormats.FileDrop, paths)
        Fire(control, "DragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>The rows of a results window from the kind column on: kind|name|address|value|formula|remark.</summary>
    Function ResultRows(results As ExcelTools.frm文字検索結果) As IEnumerable(Of String)
        Return results.lvwFindResult.Items.Cast(Of ListViewItem).Select(
            Function(item) String.Join("|", item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(4).Select(Function(s) s.Text)))
    End Function

    ''' <summary>What the Excel stand-in prints while the action runs.</summary>
    Function ExcelShows(action As Action) As String
        Dim shown As New StringWriter()
        Dim standardOutput As TextWriter = Console.Out
        Console.SetOut(shown)
        Try
            action()
        Finally
            Console.SetOut(standardOutput)
        End Try
        Return shown.ToString().Trim()
    End Function

    ''' <summary>
    ''' Runs the action once, at the first message pump while a progress window is open, as a click
    ''' made during a run would be.
    ''' </summary>
    Sub DuringRun(action As Action(Of ExcelTools.frmInfo))
        Dim watch As New Timer With {.Interval = 1}
        AddHandler watch.Tick, Sub()
                                   Dim progress = Application.OpenForms.OfType(Of ExcelTools.frmInfo).FirstOrDefault()
                                   If progress Is Nothing Then Return
                                   watch.Dispose()
                                   action(progress)
                               End Sub
        watch.Start()
    End Sub

    ''' <summary>Shows a form and lets it handle its Load and first paint.</summary>
    Function Open(Of T As Form)(form As T) As T
        form.Show()
        Application.DoEvents()
        Return form
    End Function
End Module
