Imports System.Reflection

<Assembly: FinalizersBeforeEachTest>

''' <summary>
''' Before each test, collects the windows, fonts and images that the tests before it left and runs their finalizers
''' while no window work goes on: libgdiplus deletes a finalized font on the finalizer thread, and while the test
''' thread draws text at the same time this can corrupt the heap (the test host then aborts with a "double free").
''' </summary>
<AttributeUsage(AttributeTargets.Assembly)>
Public NotInheritable Class FinalizersBeforeEachTestAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Public Overrides Sub Before(ByVal methodUnderTest As MethodInfo)
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

End Class
