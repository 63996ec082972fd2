Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as it joins itself: mBrain.main on an STA thread of this process, with every
''' look at its controls made on that thread through fMain.
''' </summary>
Public Module Program
    Private uiThread As Thread
    Private sLaterError As String = ""

    Public Sub Start()
        If uiThread IsNot Nothing Then Exit Sub
        uiThread = New Thread(AddressOf mBrain.main)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        WaitForStart()
    End Sub

    ''' <summary>
    ''' Waits until the main window is open and LoadSettings, which main starts on T2, has ended.
    ''' </summary>
    Public Sub WaitForStart()
        WaitFor(Function() Application.OpenForms.OfType(Of frmMain).Any(Function(f) f.IsHandleCreated AndAlso f.Visible), 30000)
        ' LoadSettings runs on T2 while the window opens.
        WaitFor(Function() UI(Function() T2 Is Nothing OrElse Not T2.IsAlive))
    End Sub

    Public Function UI(Of T)(ByVal f As Func(Of T)) As T
        Return CType(fMain.Invoke(f), T)
    End Function

    Public Sub UI(ByVal a As Action)
        fMain.Invoke(a)
    End Sub

    ''' <summary>
    ''' Starts a handler that may open a modal dialog, without waiting for it.
    ''' </summary>
    Public Function Later(ByVal a As Action) As IAsyncResult
        Return fMain.BeginInvoke(New Action(Sub()
                                                Try
                                                    a()
                                                Catch ex As Exception
                                                    sLaterError = ex.ToString
                                                End Try
                                            End Sub))
    End Function

    ''' <summary>
    ''' Waits until a handler started with Later has returned, its dialogs closed. An exception it
    ''' let out, which would end the program, fails the test.
    ''' </summary>
    Public Sub Finish(ByVal handler As IAsyncResult)
        WaitFor(Function() handler.IsCompleted)
        Dim sError As String = sLaterError
        sLaterError = ""
        If sError <> "" Then Throw New Exception("The handler let out " & sError)
    End Sub

    ''' <summary>
    ''' Clicks a button as a user would, once it can take the click, without waiting for the
    ''' dialogs it opens.
    ''' </summary>
    Public Function Click(ByVal button As Button) As IAsyncResult
        WaitFor(Function() UI(Function() button.CanSelect))
        Return Later(Sub() button.PerformClick())
    End Function

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal iTimeout As Integer = 20000)
        Dim stopAt As Date = Now.AddMilliseconds(iTimeout)
        Do Until condition()
            If Now > stopAt Then Throw New TimeoutException("Condition not met in " & iTimeout & " ms; open: " & UI(Function() String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType.Name & " " & f.Text))) & "; log: " & LogText() & "; error: " & sLaterError)
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Waits for an open dialog of type T other than the main window and hands it back.
    ''' </summary>
    Public Function Dialog(Of T As Form)() As T
        Dim found As T = Nothing
        WaitFor(Function()
                    found = UI(Function() Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f IsNot fMain AndAlso f.Visible))
                    Return found IsNot Nothing
                End Function)
        Return found
    End Function

    ''' <summary>
    ''' Answers the message box that is open with the given button.
    ''' </summary>
    Public Function Answer(ByVal result As DialogResult) As String
        Dim box As Form = Nothing
        WaitFor(Function()
                    box = UI(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = "MessageBoxForm" AndAlso f.Visible))
                    Return box IsNot Nothing
                End Function)
        Dim sText As String = UI(Function() box.Text)
        UI(Sub() box.DialogResult = result)
        Return sText
    End Function

    ''' <summary>
    ''' Types an answer into the open InputBox and presses OK, or Cancel, as a user would. An
    ''' InputBox that names no such buttons is answered through its DialogResult.
    ''' </summary>
    Public Sub TypeAnswer(ByVal sText As String, Optional ByVal result As DialogResult = DialogResult.OK)
        Dim box As Form = Nothing
        WaitFor(Function()
                    box = UI(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Assembly IsNot GetType(frmMain).Assembly AndAlso f.Visible AndAlso f.Controls.OfType(Of TextBox).Any(Function(t) Not t.ReadOnly)))
                    Return box IsNot Nothing
                End Function)
        UI(Sub()
               box.Controls.OfType(Of TextBox).First(Function(t) Not t.ReadOnly).Text = sText
               Dim button As IButtonControl = If(result = DialogResult.OK, box.AcceptButton, box.CancelButton)
               If button Is Nothing Then box.DialogResult = result Else button.PerformClick()
           End Sub)
    End Sub

    Public Function LogText() As String
        Return UI(Function() String.Join(vbLf, fMain.lstLog.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text)))
    End Function

    Public Sub ClearLog()
        UI(Sub() fMain.lstLog.Items.Clear())
    End Sub
End Module
