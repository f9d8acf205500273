Imports Xunit

' Each program checks the unique identifier with its own ValidGUID before it uses the registry.
Public Class UniqueIdentifierTests
    <Fact>
    Public Sub OnlyBracedGroupsOfFiveDigitsAreValid()
        ' The same cases run against each program's ValidGUID, so all three must agree.
        Dim programs As Func(Of String, Boolean)() = {AddressOf PSSwitch.Module1.ValidGUID, AddressOf PSConfig.Module1.ValidGUID, AddressOf PSEditTrial.Module1.ValidGUID}
        For Each validGUID In programs
            Assert.True(validGUID("{12345-67890-12345-67890-12345}"))
            ' An identifier generated by the Editor has to pass every program's check.
            Assert.True(validGUID(PSEditTrial.Module1.GenerateGUID()))
            Assert.False(validGUID(""))
            ' The last group has only four digits.
            Assert.False(validGUID("{12345-67890-12345-67890-1234}"))
            Assert.False(validGUID("{12345-67890-12345-67890-1234A}"))
            ' The first group has six digits and the second only four, though the total digit
            ' count is unchanged.
            Assert.False(validGUID("{123456-7890-12345-67890-12345}"))
            ' Parentheses in place of braces fail.
            Assert.False(validGUID("(12345-67890-12345-67890-12345)"))
        Next
    End Sub
End Class
