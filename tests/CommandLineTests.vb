''' <summary>
''' Checks by reflection that each eCommandLineFlag member has its own Description switch text,
''' starting with "/" below value 20000 and "--" otherwise, and that no two members share a value.
''' </summary>
Public Class CommandLineTests

    <Fact>
    Public Sub EachFlagHasItsOwnSwitchTextInItsBlock()
        Dim texts As New HashSet(Of String)
        For Each field In GetType(eCommandLineFlag).GetFields(BindingFlags.Public Or BindingFlags.Static)
            Dim text = field.GetCustomAttribute(Of DescriptionAttribute)().Description
            Assert.True(texts.Add(text), "Switch text used twice: " & text)
            Assert.StartsWith(If(CInt(field.GetValue(Nothing)) < 20000, "/", "--"), text)
        Next
        Assert.Equal(texts.Count, [Enum].GetValues(GetType(eCommandLineFlag)).Cast(Of Integer).Distinct().Count())
    End Sub

End Class
