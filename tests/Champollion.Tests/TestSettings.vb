Imports System.Reflection
Imports System.Threading
Imports Xunit.Abstractions
Imports Xunit.Sdk

' The tests share the registry (the media slots, taken in order) and the modules' state: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' A test whose body runs as on the program's own thread (Application.Run): under the forms' context, where the
' workers that it starts end. Under xunit's context they would be waited for once the test is over, the run
' then going on on another thread, where Mono's forms context (one for all threads) no longer hands them back.
<Xunit.Sdk.XunitTestCaseDiscoverer("Champollion.Tests.UIFactDiscoverer", "Champollion.Tests")>
Public Class UIFactAttribute
    Inherits FactAttribute
End Class

Public Class UIFactDiscoverer
    Implements IXunitTestCaseDiscoverer
    ReadOnly messages As IMessageSink

    Public Sub New(diagnosticMessageSink As IMessageSink)
        messages = diagnosticMessageSink
    End Sub

    Public Function Discover(options As ITestFrameworkDiscoveryOptions, testMethod As ITestMethod, factAttribute As IAttributeInfo) As IEnumerable(Of IXunitTestCase) Implements IXunitTestCaseDiscoverer.Discover
        Return {New UITestCase(messages, options.MethodDisplayOrDefault(), options.MethodDisplayOptionsOrDefault(), testMethod)}
    End Function
End Class

Public Class UITestCase
    Inherits XunitTestCase

    <Obsolete("For the runner's deserialization only")>
    Public Sub New()
    End Sub

    Public Sub New(messages As IMessageSink, display As TestMethodDisplay, displayOptions As TestMethodDisplayOptions, testMethod As ITestMethod)
        MyBase.New(messages, display, displayOptions, testMethod)
    End Sub

    Public Overrides Function RunAsync(messages As IMessageSink, bus As IMessageBus, constructorArguments() As Object, aggregator As ExceptionAggregator, cancellation As CancellationTokenSource) As Task(Of RunSummary)
        Return New UITestCaseRunner(Me, DisplayName, SkipReason, constructorArguments, TestMethodArguments, bus, aggregator, cancellation).RunAsync()
    End Function
End Class

Public Class UITestCaseRunner
    Inherits XunitTestCaseRunner

    Public Sub New(testCase As IXunitTestCase, displayName As String, skipReason As String, constructorArguments() As Object, testMethodArguments() As Object, bus As IMessageBus, aggregator As ExceptionAggregator, cancellation As CancellationTokenSource)
        MyBase.New(testCase, displayName, skipReason, constructorArguments, testMethodArguments, bus, aggregator, cancellation)
    End Sub

    Protected Overrides Function RunTestAsync() As Task(Of RunSummary)
        Return New UITestRunner(New XunitTest(TestCase, DisplayName), MessageBus, TestClass, ConstructorArguments, TestMethod, TestMethodArguments, SkipReason, BeforeAfterAttributes, New ExceptionAggregator(Aggregator), CancellationTokenSource).RunAsync()
    End Function
End Class

Public Class UITestRunner
    Inherits XunitTestRunner

    Public Sub New(test As ITest, bus As IMessageBus, testClass As Type, constructorArguments() As Object, testMethod As MethodInfo, testMethodArguments() As Object, skipReason As String, beforeAfterAttributes As IReadOnlyList(Of BeforeAfterTestAttribute), aggregator As ExceptionAggregator, cancellation As CancellationTokenSource)
        MyBase.New(test, bus, testClass, constructorArguments, testMethod, testMethodArguments, skipReason, beforeAfterAttributes, aggregator, cancellation)
    End Sub

    Protected Overrides Function InvokeTestMethodAsync(aggregator As ExceptionAggregator) As Task(Of Decimal)
        Return New UITestInvoker(Test, MessageBus, TestClass, ConstructorArguments, TestMethod, TestMethodArguments, BeforeAfterAttributes, aggregator, CancellationTokenSource).RunAsync()
    End Function
End Class

Public Class UITestInvoker
    Inherits XunitTestInvoker

    Public Sub New(test As ITest, bus As IMessageBus, testClass As Type, constructorArguments() As Object, testMethod As MethodInfo, testMethodArguments() As Object, beforeAfterAttributes As IReadOnlyList(Of BeforeAfterTestAttribute), aggregator As ExceptionAggregator, cancellation As CancellationTokenSource)
        MyBase.New(test, bus, testClass, constructorArguments, testMethod, testMethodArguments, beforeAfterAttributes, aggregator, cancellation)
    End Sub

    Protected Overrides Function CallTestMethod(testClassInstance As Object) As Object
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        Try
            Return MyBase.CallTestMethod(testClassInstance)
        Finally
            ' As the program's idle time does (My.MyApplication): no window left disabled by a modal one that hid
            Global.Champollion.My.MyApplication.ModalWindowsLeft()
        End Try
    End Function
End Class
