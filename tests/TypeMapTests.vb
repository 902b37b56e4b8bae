Imports Storm

Public Class TypeMapTests
    <Fact>
    Public Sub UpdateEntryChangesTheStoredTexts()
        Dim map As New TypeEnumStringMap
        map.AddEntry(UnitTypes.emainmenu__meterUnit_, "m", "(m)")
        map.updateEntry(UnitTypes.emainmenu__meterUnit_, "meter", "(metre)")
        Assert.Equal("meter", map.lookUpTypeString(UnitTypes.emainmenu__meterUnit_))
        Assert.Equal(UnitTypes.emainmenu__meterUnit_, map.getTypeID("meter"))
        Assert.Equal(TypeEnumStringMap.PredefinedType.undefined, map.getTypeID("m"))
    End Sub
End Class
