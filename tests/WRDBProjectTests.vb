Imports WRDB.Project
Imports Xunit

Public Class WRDBProjectTests
    <Fact>
    Public Sub SectionNameGivesEachSectionsName()
        ' The Application member maps to the heading Settings, not to its own name.
        Assert.Equal("Settings", SectionName(enumSection.Application))
    End Sub
End Class
