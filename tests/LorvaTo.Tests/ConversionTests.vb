''' <summary>
''' Checks that strFacSerTra drops leading zeros and writes each remaining zero as letter O.
''' </summary>
Public Class ConversionTests
    <Fact>
    Public Sub FolioDropsLeadingZerosAndWritesZerosAsO()
        Assert.Equal("1O2O", strFacSerTra("01020"))
        Assert.Equal("", strFacSerTra("000"))
    End Sub
End Class
