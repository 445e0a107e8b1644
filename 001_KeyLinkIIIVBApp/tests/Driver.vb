Imports System.IO
Imports System.Threading

''' <summary>
''' Runs MainForm as the program does, shown and polled by its own timer, against the reader
''' stand-in. Each modal window that the form opens (the Configure Programmer dialog, the open-file
''' dialog, the Flash reminder) gets the next queued answer.
''' </summary>
Friend Class Driver
    Implements IDisposable

    Public ReadOnly Main As MainForm
    Private ReadOnly m_answers As New Queue(Of Action(Of Form))
    Private WithEvents m_answerTimer As New System.Windows.Forms.Timer With {.Interval = 50}
    ' Mono shows the open-file dialog again with the DialogResult of its last answer.
    Private m_answered As Form

    Shared Sub New()
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
    End Sub

    ''' <summary>
    ''' Shows the form and answers the dialog that its first tick opens.
    ''' </summary>
    Public Sub New(ParamArray answers() As Action(Of Form))
        Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        Main = New MainForm()
        For Each a As Action(Of Form) In answers
            m_answers.Enqueue(a)
        Next
        m_answerTimer.Start()
        Main.Show()
        WaitFor(Function() m_answers.Count = 0)
    End Sub

    Private Sub m_answerTimer_Tick(sender As Object, e As EventArgs) Handles m_answerTimer.Tick
        If m_answers.Count = 0 Then Return
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso (f.DialogResult = DialogResult.None OrElse f IsNot m_answered) Then
                m_answered = f
                m_answers.Dequeue()(f)
                Return
            End If
        Next
    End Sub

    ''' <summary>Clicks a main form button; the answers handle the windows that it opens.</summary>
    Public Sub Click(name As String, ParamArray answers() As Action(Of Form))
        For Each a As Action(Of Form) In answers
            m_answers.Enqueue(a)
        Next
        m_answered = Nothing
        Ctl(Of Button)(Main, name).PerformClick()
        Assert.Empty(m_answers)
    End Sub

    ''' <summary>Lets the form's own timer poll the reader once more.</summary>
    Public Sub Tick()
        Dim until As Date = Date.Now.AddMilliseconds(700)
        WaitFor(Function() Date.Now > until)
    End Sub

    Private Sub WaitFor(done As Func(Of Boolean))
        Dim deadline As Date = Date.Now.AddSeconds(20)
        While Not done()
            If Date.Now > deadline Then Throw New TimeoutException()
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Application.DoEvents()
    End Sub

    Public Function Text(name As String) As String
        Return Ctl(Of Control)(Main, name).Text
    End Function

    Public Sub SetText(name As String, value As String)
        Ctl(Of Control)(Main, name).Text = value
    End Sub

    Public Sub Check(name As String, value As Boolean)
        Ctl(Of CheckBox)(Main, name).Checked = value
    End Sub

    Public Function Checked(name As String) As Boolean
        Return Ctl(Of CheckBox)(Main, name).Checked
    End Function

    ''' <summary>The transcript, one entry a line.</summary>
    Public Function Lines() As String()
        Return Text("transcript").Replace(vbCr, "").TrimEnd(ControlChars.Lf).Split(ControlChars.Lf)
    End Function

    Public Function LastLine() As String
        Dim all() As String = Lines()
        Return all(all.Length - 1)
    End Function

    Public Shared Function Ctl(Of T As Control)(owner As Control, name As String) As T
        Return CType(owner.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Selects the product with this code in the dialog's tree.</summary>
    Public Shared Sub Choose(f As Form, code As String)
        Dim tree As TreeView = Ctl(Of TreeView)(f, "treeView")
        For Each root As TreeNode In tree.Nodes
            For Each node As TreeNode In root.Nodes
                If node.Text.EndsWith("(" & code & ")") Then tree.SelectedNode = node
            Next
        Next
    End Sub

    ''' <summary>Chooses the product with this code and presses OK, then the Flash reminder's OK.</summary>
    Public Shared Function Pick(code As String) As Action(Of Form)()
        Dim answer As Action(Of Form) = Sub(f)
                                            Choose(f, code)
                                            Ctl(Of Button)(f, "button_OK").PerformClick()
                                        End Sub
        If code(1) = "F"c Then Return {answer, Accept}
        Return {answer}
    End Function

    ''' <summary>Types a code in the dialog and presses OK.</summary>
    Public Shared Function Type(code As String) As Action(Of Form)
        Return Sub(f)
                   Ctl(Of TextBox)(f, "textBox_Code").Text = code
                   Ctl(Of Button)(f, "button_OK").PerformClick()
               End Sub
    End Function

    Public Shared Function Press(button As String) As Action(Of Form)
        Return Sub(f) Ctl(Of Button)(f, button).PerformClick()
    End Function

    ''' <summary>Presses the default button, such as the Flash reminder's OK.</summary>
    Public Shared ReadOnly Accept As Action(Of Form) = Sub(f) f.AcceptButton.PerformClick()

    ''' <summary>Types a path in the open-file dialog and presses Open.</summary>
    Public Shared Function OpenFile(path As String) As Action(Of Form)
        Return Sub(f)
                   f.ActiveControl.Text = path
                   f.AcceptButton.PerformClick()
               End Sub
    End Function

    ''' <summary>The key's bytes, read through the stand-in.</summary>
    Public Shared Function KeyBytes(offset As UInteger, count As UInteger) As Byte()
        Dim data(CInt(count) - 1) As Byte
        Assert.Equal(0UI, Dk.Serial.readKey(data, count, offset))
        Return data
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_answerTimer.Stop()
        If Not Main.IsDisposed Then Main.Close()
        Environment.SetEnvironmentVariable("DKESTUB_NO_KEY", Nothing)
    End Sub
End Class
