' Test helper: starts the program once as its own start does (My.MyApplication: the splash, then the main
' window), on a UI thread of its own, and runs the tests' steps on that thread, where the program's default
' form instances live.
Imports System.Reflection
Imports System.Threading
Imports Xunit
Imports Xunit.Abstractions

' One program runs for all tests: they run one at a time, the start's own test first.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: TestCollectionOrderer("LORRIREL.Tests.StartTestsFirst", "LORRIREL.Tests")>

Public Class StartTestsFirst
    Implements ITestCollectionOrderer

    Public Function OrderTestCollections(ByVal collections As IEnumerable(Of ITestCollection)) As IEnumerable(Of ITestCollection) Implements ITestCollectionOrderer.OrderTestCollections
        Return collections.OrderBy(Function(c) If(c.DisplayName.Contains("StartTests"), 0, 1))
    End Function
End Class

Public NotInheritable Class TestApp

    Private Shared ReadOnly Gate As New Object
    Private Shared TheForm As LORRIREL.FormLorriRel_Main
    Private Shared UiThread As Thread

    ''' <summary>The main window, started on first use.</summary>
    Public Shared ReadOnly Property Main As LORRIREL.FormLorriRel_Main
        Get
            SyncLock Gate
                If TheForm Is Nothing Then Start()
            End SyncLock
            Return TheForm
        End Get
    End Property

    Private Shared Sub Start()
        Dim ui As New Thread(Sub() LORRIREL.My.MyProject.Application.Run(New String() {}))
        UiThread = ui
        AddHandler AppDomain.CurrentDomain.DomainUnload, AddressOf Finish
        AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf Finish
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        Dim deadline As Date = Now.AddSeconds(60)
        Do While TheForm Is Nothing
            If Now > deadline Then Throw New TimeoutException("the main window did not open")
            Thread.Sleep(100)
            Try
                For Each f As Form In Application.OpenForms
                    If TypeOf f Is LORRIREL.FormLorriRel_Main AndAlso f.IsHandleCreated AndAlso f.Visible Then TheForm = f
                Next
            Catch ex As InvalidOperationException
            End Try
        Loop
        ' Wait till the form's Load has ended, on the UI thread: Load pumps messages (DoEvents) while it lays out
        ' the new program, and Mono runs an Invoke on the caller's thread while it makes the form's handle anew.
        Do Until CBool(TheForm.Invoke(New Func(Of Boolean)(
            Function() Thread.CurrentThread Is ui AndAlso TheForm.Text.StartsWith("AlleRio-Card V2 :") AndAlso
                       Not New StackTrace().GetFrames().Any(Function(f) f.GetMethod().Name = "FormLorriRel_Main_Load"))))
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>After the tests: the program ends as its Exit ends it, with nothing to save, so the test process can end.</summary>
    Private Shared Sub Finish(ByVal sender As Object, ByVal e As EventArgs)
        If TheForm Is Nothing OrElse TheForm.IsDisposed Then Return
        Try
            TheForm.Invoke(New Action(Sub()
                                          TheForm.DiagramModified = False
                                          TheForm.Close()
                                      End Sub))
            UiThread.Join(10000)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>A new program (START linked to END), as the ribbon's New makes it, with nothing to save.</summary>
    Public Shared Sub NewProgram()
        Run(Sub()
                Main.DiagramModified = False
                CallMember(Main, "NewLorriRelProgram")
            End Sub)
    End Sub

    ''' <summary>Runs a step on the program's UI thread.</summary>
    Public Shared Sub Run(ByVal action As Action)
        Main.Invoke(action)
    End Sub

    Public Shared Function Run(Of T)(ByVal fn As Func(Of T)) As T
        Return CType(Main.Invoke(fn), T)
    End Function

    ''' <summary>Whether a condition holds within 10 s; a check that throws counts as not yet (the program and the
    ''' stand-ins work on their own threads, and X answers a moment later).</summary>
    Public Shared Function Eventually(ByVal condition As Func(Of Boolean)) As Boolean
        Dim deadline As Date = Now.AddSeconds(10)
        Do
            Try
                If condition() Then Return True
            Catch ex As Exception
            End Try
            If Now > deadline Then Return False
            Thread.Sleep(100)
        Loop
    End Function

    ''' <summary>Calls a member of the program by name, private ones too (its event handlers).</summary>
    Public Shared Function CallMember(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        For Each m As MethodInfo In t.GetMethods(flags)
            If m.Name = name AndAlso m.GetParameters().Length = args.Length Then
                Try
                    Return m.Invoke(If(TypeOf target Is Type, Nothing, target), args)
                Catch ex As TargetInvocationException
                    Throw ex.InnerException
                End Try
            End If
        Next
        Throw New MissingMethodException(t.Name, name)
    End Function

    ''' <summary>
    ''' Waits, on a thread of its own, for a window whose type is named typeName (a dialog, or Mono's
    ''' MessageBoxForm) to show, then answers it with action on the UI thread.
    ''' </summary>
    Public Shared Sub WhenShown(ByVal typeName As String, ByVal action As Action(Of Form))
        Dim watcher As New Thread(
            Sub()
                Dim deadline As Date = Now.AddSeconds(20)
                Do While Now < deadline
                    Thread.Sleep(100)
                    Dim found As Form
                    Try
                        found = Run(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = typeName AndAlso f.Visible))
                    Catch ex As InvalidOperationException
                        Exit Sub ' the program has ended
                    End Try
                    If found IsNot Nothing Then
                        Main.BeginInvoke(New Action(Sub() action(found)))
                        Exit Sub
                    End If
                Loop
            End Sub)
        watcher.IsBackground = True
        watcher.Start()
    End Sub

End Class
