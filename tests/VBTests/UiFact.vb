Imports System.Threading
Imports Xunit.Abstractions
Imports Xunit.Sdk

''' <summary>
''' A test that runs on the one UI thread of the run, as the add-in's code runs on Word's. Mono's
''' WinForms posts every Await continuation to the thread that made the first control; xunit runs
''' tests on pool threads, so a test on another one would wait for ever for a continuation.
''' </summary>
<XunitTestCaseDiscoverer("VBTests.UiFactDiscoverer", "VBTests")>
<AttributeUsage(AttributeTargets.Method)>
Public Class UiFactAttribute
    Inherits FactAttribute
End Class

Public Class UiFactDiscoverer
    Implements IXunitTestCaseDiscoverer
    Private ReadOnly Sink As IMessageSink

    Public Sub New(diagnosticMessageSink As IMessageSink)
        Sink = diagnosticMessageSink
    End Sub

    Public Function Discover(options As ITestFrameworkDiscoveryOptions, testMethod As ITestMethod, factAttribute As IAttributeInfo) As IEnumerable(Of IXunitTestCase) Implements IXunitTestCaseDiscoverer.Discover
        Return {New UiTestCase(Sink, options.MethodDisplayOrDefault(), options.MethodDisplayOptionsOrDefault(), testMethod)}
    End Function
End Class

Public Class UiTestCase
    Inherits XunitTestCase
    ''' <summary>The first control of the run, made on the UI thread, which then runs its message loop.</summary>
    Private Shared ReadOnly Ui As New Lazy(Of Control)(AddressOf StartUiThread)

    <Obsolete("For the runner's deserialization only")>
    Public Sub New()
    End Sub

    Public Sub New(sink As IMessageSink, display As TestMethodDisplay, displayOptions As TestMethodDisplayOptions, testMethod As ITestMethod)
        MyBase.New(sink, display, displayOptions, testMethod)
    End Sub

    Private Shared Function StartUiThread() As Control
        Dim made As New TaskCompletionSource(Of Control)
        Dim thread As New Thread(
            Sub()
                Try
                    Dim first As New Control()
                    first.CreateControl()
                    made.SetResult(first)
                Catch ex As Exception
                    made.SetException(ex)
                    Return
                End Try
                Do ' the add-in's code may end a message loop (Application.Exit): pump on
                    Application.Run()
                Loop
            End Sub) With {.IsBackground = True, .Name = "UI"}
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        If Not made.Task.Wait(TimeSpan.FromSeconds(30)) Then Throw New TimeoutException("The UI thread made no control")
        Return made.Task.Result
    End Function

    Public Overrides Function RunAsync(sink As IMessageSink, bus As IMessageBus, args As Object(), aggregator As ExceptionAggregator, cts As CancellationTokenSource) As Task(Of RunSummary)
        Dim done As New TaskCompletionSource(Of RunSummary)
        Ui.Value.BeginInvoke(New Action(
            Async Sub()
                Try
                    done.SetResult(Await MyBase.RunAsync(sink, bus, args, aggregator, cts))
                Catch ex As Exception
                    done.SetException(ex)
                End Try
            End Sub))
        Return done.Task
    End Function
End Class
