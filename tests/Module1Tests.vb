Imports TabaichoKaijyo.Module1
Imports Xunit

Public Class Module1Tests

    <Fact>
    Public Sub FactorialOfZeroAndOneIsOne()
        Assert.Equal("1", FKAIJYO("0", 8))
        Assert.Equal("1", FKAIJYO("1", 8))
    End Sub

    ' Carries between blocks and zero padding of inner blocks, at both ends of K's range.
    <Theory>
    <InlineData("99", "99", 1, "9801")>
    <InlineData("999999999", "999999999", 9, "999999998000000001")>
    Public Sub MultiplyCarriesAndPadsBlocks(a As String, b As String, k As Integer, product As String)
        Assert.Equal(product, FMU(a, b, k))
    End Sub

    ' A negative operand held in the caller's variable keeps its sign, so a second call gives the same result.
    <Fact>
    Public Sub SignedOperationsKeepTheCallersNegativeOperand()
        Dim a As String = "-2"
        For Each pass In {1, 2}
            Assert.Equal("-1", newFPL("1", a, 1))
            Assert.Equal("3", newFMN("1", a, 1))
            Assert.Equal("-6", newFMU("3", a, 1))
        Next
        Assert.Equal("-2", a)
    End Sub

End Class
