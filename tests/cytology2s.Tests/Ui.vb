Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs every test body on one UI thread: Mono's Windows Forms keeps windows, timers and the
''' My.Forms default instances per thread. Also pumps messages and answers message boxes.
''' </summary>
Public Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly uiThread As Thread = startThread()

    Private Function startThread() As Thread
        Dim t As New Thread(Sub()
                                For Each a As Action In work.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    Public Sub Run(ByVal action As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim
            work.Add(Sub()
                         Try
                             action()
                         Catch ex As Exception
                             failure = ex
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Pumps messages until the condition holds; False after the time is up.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While Not condition()
            If sw.Elapsed.TotalSeconds > seconds Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return True
    End Function

    ''' <summary>Runs the action while a timer calls tick every 50 ms.</summary>
    Private Sub whileTicking(ByVal tick As Action, ByVal action As Action)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub() tick()
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the action; each message box it shows meanwhile is answered with the given result.
    ''' Returns the texts of those message boxes.
    ''' </summary>
    Public Function Answering(ByVal result As DialogResult, ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        whileTicking(Sub()
                         For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                             If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso f.DialogResult = DialogResult.None Then
                                 texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                 f.DialogResult = result
                             End If
                         Next
                     End Sub, action)
        Return texts
    End Function

    ''' <summary>Runs the action; the first time the condition holds while it runs, todo is done. Returns whether it was.</summary>
    Public Function Once(ByVal condition As Func(Of Boolean), ByVal todo As Action, ByVal action As Action) As Boolean
        Dim done As Boolean = False
        whileTicking(Sub()
                         If Not done AndAlso condition() Then
                             done = True
                             todo()
                         End If
                     End Sub, action)
        Return done
    End Function

    ''' <summary>Runs the action; once the dialog it opens is shown, onShown works in it.</summary>
    Public Sub WithDialog(ByVal dialog As Form, ByVal onShown As Action, ByVal action As Action)
        Assert.True(Once(Function() dialog.Visible, onShown, action), "the dialog was not shown")
    End Sub

    ''' <summary>Calls a non-public method of the program, as its own event wiring does.</summary>
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Dim m As MethodInfo = t.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static)
        Try
            Return m.Invoke(If(TypeOf target Is Type, Nothing, target), args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function
End Module
