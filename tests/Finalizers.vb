Imports System.Reflection
Imports Xunit.Sdk

' Under Mono, libgdiplus can crash the test host ("double free or corruption" in
' GdipDeleteFontFamily) when the finalizer thread deletes a font while a test runs.
' The fonts, bitmaps and brushes that the previous test left to the garbage collector are
' therefore finalized before each test, while the test's thread waits.
<Assembly: Tests.FinalizeBeforeEachTest>

<AttributeUsage(AttributeTargets.Assembly)>
Public Class FinalizeBeforeEachTest
    Inherits BeforeAfterTestAttribute

    Public Overrides Sub Before(methodUnderTest As MethodInfo)
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub
End Class
