Imports WebGSTUtil
Imports Xunit

Public Class WebStringTests

    <Fact>
    Public Sub ConvertCase_ConvertsToEachCase()
        Dim s As New WebString()
        ' Normal returns the text unchanged, mixed case included.
        Assert.Equal("TAX INVOICE no. 7", s.ConvertCase("TAX INVOICE no. 7", WebString.StringCase.Normal))
        ' Upper touches letters only; the dot and the 7 are kept.
        Assert.Equal("TAX INVOICE NO. 7", s.ConvertCase("Tax invoice no. 7", WebString.StringCase.Upper))
        Assert.Equal("tax invoice no. 7", s.ConvertCase("TAX Invoice No. 7", WebString.StringCase.LowerCase))
        ' ProperCase lowers each word and raises its first letter; "no." gives "No." and "7"
        ' stays.
        Assert.Equal("Tax Invoice No. 7", s.ConvertCase("tAX iNVOICE no. 7", WebString.StringCase.ProperCase))
        ' 4 is no member: the text is dropped.
        Assert.Null(s.ConvertCase("gstin", CType(4, WebString.StringCase)))
    End Sub
End Class
