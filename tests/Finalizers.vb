Imports System.Reflection
Imports Xunit.Sdk

' Mono's libgdiplus can free a font's family twice when the finalizer thread deletes a font
' while the test's thread draws text ("double free or corruption" in GdipDeleteFontFamily).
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
