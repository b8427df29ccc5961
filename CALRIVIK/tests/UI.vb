Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: TestCollectionOrderer("CALRIVIK.Tests.StartFirstCloseLast", "CALRIVIK.Tests")>

''' <summary>
''' The tests are one user's session of the program: it starts once, first, and closes last.
''' </summary>
Public Class StartFirstCloseLast
    Implements ITestCollectionOrderer

    Public Function OrderTestCollections(collections As IEnumerable(Of Xunit.Abstractions.ITestCollection)) As IEnumerable(Of Xunit.Abstractions.ITestCollection) Implements ITestCollectionOrderer.OrderTestCollections
        Return collections.OrderBy(Function(c) If(c.DisplayName.EndsWith(".StartTests"), 0, If(c.DisplayName.EndsWith(".ClosingTests"), 2, 1))).ThenBy(Function(c) c.DisplayName)
    End Function
End Class

''' <summary>
''' Runs the program's windows on one thread with a message loop, as the program does, and
''' answers its modal dialogs (message boxes, file dialogs) as a user would.
''' </summary>
Public Module UI
    Private Const AnyMember As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
    Private Pump As Form
    Private ReadOnly Answers As New Queue(Of Reply)
    Private ReadOnly Answered As New List(Of Form)

    ''' <summary>The text of every message box shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)

    Private Class Reply
        Public Result As DialogResult
        Public FileName As String
    End Class

    ''' <summary>The program's main window (its default instance), shown and so loaded.</summary>
    Public ReadOnly Property MainForm As Form_CALRIVIK
        Get
            Dim f As Form_CALRIVIK = Global.CALRIVIK.My.MyProject.Forms.Form_CALRIVIK
            If Not f.Visible Then f.Show()
            Return f
        End Get
    End Property

    ''' <summary>Runs action on the window thread and waits; its failure fails the test.</summary>
    Public Sub Run(action As Action)
        If Pump Is Nothing Then Start()
        Dim failure As Exception = Nothing
        Pump.Invoke(Sub()
                        Try
                            action()
                        Catch ex As Exception
                            failure = ex
                        End Try
                    End Sub)
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' The answer to the next modal dialog: a message box's button, or a file dialog's file
    ''' (Nothing cancels it). A dialog with no answer waiting is closed with OK or Cancel.
    ''' </summary>
    Public Sub Answer(result As DialogResult, Optional fileName As String = Nothing)
        Answers.Enqueue(New Reply With {.Result = result, .FileName = fileName})
    End Sub

    ''' <summary>Runs action on the window thread after ms milliseconds, inside any loop or dialog.</summary>
    Public Sub Later(ms As Integer, action As Action)
        Dim t As New System.Windows.Forms.Timer With {.Interval = ms}
        AddHandler t.Tick, Sub()
                               t.Dispose()
                               action()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Start on the main window, and Stop ms later.</summary>
    Public Sub Acquire(ms As Integer)
        Later(ms, Sub() MainForm.Button_Stop.PerformClick())
        MainForm.Button_Start.PerformClick()
    End Sub

    ''' <summary>Devices, a double click on card id under "DAQ System", Yes.</summary>
    Public Sub SwitchCard(id As Integer)
        Dim tree = Global.CALRIVIK.My.MyProject.Forms.Dialog_Device.TreeView_System
        Answer(DialogResult.Yes)
        Later(200, Sub() Raise(tree, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(tree.Nodes(0).Nodes(id), MouseButtons.Left, 2, 0, 0)))
        MainForm.Button_Devices.PerformClick()
    End Sub

    ''' <summary>Raises a control's event as the user's mouse or keys would, through its On... method.</summary>
    Public Sub Raise(target As Object, onMethod As String, args As EventArgs)
        target.GetType().GetMethod(onMethod, AnyMember, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    ''' <summary>Reads or calls a member that the window keeps private.</summary>
    Public Function Inner(target As Object, name As String, ParamArray args() As Object) As Object
        Dim field = target.GetType().GetField(name, AnyMember)
        If field IsNot Nothing Then Return field.GetValue(target)
        Return target.GetType().GetMethod(name, AnyMember).Invoke(target, args)
    End Function

    Private Sub Start()
        Dim ready As New ManualResetEvent(False)
        Dim thread As New Thread(Sub()
                                     Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
                                     Pump = New Form()
                                     Dim handle = Pump.Handle
                                     Dim answering As New System.Windows.Forms.Timer With {.Interval = 50}
                                     AddHandler answering.Tick, AddressOf AnswerDialogs
                                     answering.Start()
                                     ready.Set()
                                     Application.Run()
                                 End Sub)
        thread.IsBackground = True
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        ready.WaitOne()
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Pump.Invoke(Sub() Application.ExitThread())
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        Answered.RemoveAll(Function(f) f.IsDisposed OrElse Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse Answered.Contains(f) Then Continue For
            Dim kind = f.GetType().Name
            If kind <> "MessageBoxForm" AndAlso kind <> "DialogForm" Then Continue For
            Answered.Add(f)
            Dim reply = If(Answers.Count > 0, Answers.Dequeue(), New Reply With {.Result = DialogResult.OK})
            If kind = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", AnyMember).GetValue(f)))
                f.DialogResult = reply.Result
            Else
                Dim dialog = f.GetType().GetField("owner", AnyMember).GetValue(f)
                If reply.FileName Is Nothing Then
                    CType(GetType(FileDialog).GetField("cancelButton", AnyMember).GetValue(dialog), Button).PerformClick()
                Else
                    CType(GetType(FileDialog).GetField("fileNameComboBox", AnyMember).GetValue(dialog), ComboBox).Text = reply.FileName
                    CType(GetType(FileDialog).GetField("openSaveButton", AnyMember).GetValue(dialog), Button).PerformClick()
                End If
            End If
        Next
    End Sub
End Module
