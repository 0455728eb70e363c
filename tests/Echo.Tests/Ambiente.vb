Imports Echo

' The program's own start-up, as FrmSplash's constructor runs it before the licence check:
' folders, user archive, certificates archive, echo.mdb and an empty project.
Public Module Ambiente
    Private pronto As Boolean

    Public Sub Avvia()
        If Not pronto Then
            Using splash As New FrmSplash()
            End Using
            AddHandler rispondi.Tick, AddressOf Rispondi_Tick
            AddHandler Application.ThreadException, Sub(s, e) Errori.Add(e.Exception)
            pronto = True
        End If
        ' Each test starts from new forms: the default instances left by earlier tests are disposed.
        Dim forms = Echo.My.MyProject.Forms
        For Each p In forms.GetType().GetProperties()
            Dim campo = forms.GetType().GetField("m_" & p.Name, Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If p.Name <> "FrmMainEcho" AndAlso campo IsNot Nothing AndAlso campo.GetValue(forms) IsNot Nothing Then p.SetValue(forms, Nothing)
        Next
        ' xunit may run a test on another thread than the first: the answering timer ticks on this
        ' one, and the program's awaits come back to this thread's message loop, as in the program.
        ' The main window's handles carry the Invoke calls of saving and the tree's events.
        rispondi.Stop() : rispondi.Start()
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim h = {Principale.Handle, Principale.TrvProg.Handle}
        modEcho.Prog = New ClsProgEcho(1)
        modIO.sFile = Nothing
        Risposte.Clear()
        Messaggi.Clear()
        Errori.Clear()
    End Sub

    ' The forms' synchronisation context posts the awaits to this thread's message loop, so the
    ' loop runs while the task ends, as it does in the program.
    Public Sub Attendi(t As Task)
        Do Until t.IsCompleted
            Application.DoEvents()
        Loop
        t.GetAwaiter().GetResult()
    End Sub

    ' Message boxes get the answers queued here (OK when none), and their texts are kept.
    Public ReadOnly Risposte As New Queue(Of DialogResult)
    Public ReadOnly Messaggi As New List(Of String)
    ' Errors raised in the windows' events (Mono hands them to ThreadException, then goes on).
    Public ReadOnly Errori As New List(Of Exception)
    Private ReadOnly rispondi As New Timer With {.Interval = 50}

    Private Sub Rispondi_Tick(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Dim testo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messaggi.Add(If(testo Is Nothing, f.Text, CStr(testo.GetValue(f))))
                f.DialogResult = If(Risposte.Count > 0, Risposte.Dequeue(), DialogResult.OK)
            End If
        Next
    End Sub

    Public ReadOnly Property Principale As FrmMainEcho
        Get
            Return Echo.My.MyProject.Forms.FrmMainEcho
        End Get
    End Property

    ' Raises a control's own event as the user would: its On<evento> method (OnClick, OnValidated,
    ' OnCellEndEdit, …), which hidden windows under Xvfb do not run by themselves.
    Public Sub Alza(c As Object, evento As String, Optional e As EventArgs = Nothing)
        Dim arg = If(e, EventArgs.Empty)
        c.GetType().GetMethods(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            First(Function(m) m.Name = "On" & evento AndAlso m.GetParameters().Length = 1 AndAlso m.GetParameters()(0).ParameterType.IsInstanceOfType(arg)).
            Invoke(c, {arg})
        Application.DoEvents()
    End Sub

    ' A click on a row's tick box as Mono's grid takes it: the mouse down makes the cell current, the click on
    ' the box raises CellContentClick, whose cell turns its tick over (Mono raises no CurrentCellDirtyStateChanged).
    Public Sub Spunta(g As DataGridView, riga As Integer, colonna As String)
        g.CurrentCell = g.Rows(riga).Cells(colonna)
        Alza(g, "CellContentClick", New DataGridViewCellEventArgs(g.Columns(colonna).Index, riga))
    End Sub

    ' Visible as the form sets it (Mono's own field): the hidden main window hides every child.
    Public Function Mostrato(c As Control) As Boolean
        Return CBool(GetType(Control).GetField("is_visible", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(c))
    End Function

    Public Function FileTemp(estensione As String) As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & estensione)
    End Function
End Module
