' Expected values are worked out by hand: start Ë (203), end É (201) and a space; each pair
' of digits becomes Chr(pair + 33), but pair 01 gives Á (193) and 94 to 99 are moved too.
Public Class cStrNet2de5IntTests
    Private ReadOnly Codigo As New StrNet2de5Int.cStrNet2de5Int

    <Fact>
    Public Sub Cod2de5IntEncodesTheDigitsAsGiven()
        Assert.Equal("ËÁ8É ", Codigo.Cod2de5Int("123"))
    End Sub

    <Fact>
    Public Sub Cod2de5IntMod10AppendsItsCheckDigit()
        ' 3*3 + 2*1 + 1*3 = 14, check digit 6: "1236"
        Assert.Equal("Ë-EÉ ", Codigo.Cod2de5IntMod10("123"))
    End Sub

    <Fact>
    Public Sub Cod2de5IntMod11Base7AppendsItsCheckDigit()
        ' 4*2 + 3*3 + 2*4 + 1*5 = 30, remainder 8, check digit 3: "012343"
        Assert.Equal("ËÁ8LÉ ", Codigo.Cod2de5IntMod11Base7("1234"))
    End Sub

    <Fact>
    Public Sub Cod2de5IntMod11Base9AppendsItsCheckDigit()
        ' Weights 2 to 9 give 156, remainder 2, check digit 9: "0123456789"
        Assert.Equal("ËÁ8NdzÉ ", Codigo.Cod2de5IntMod11Base9("12345678"))
    End Sub

    <Fact>
    Public Sub KeepsOnlyTheDigits()
        Assert.Equal("ËÁ8É ", Codigo.Cod2de5Int(" 1a2-3. "))
        Assert.Equal("Ë-EÉ ", Codigo.Cod2de5IntMod10("1/2 3"))
        Assert.Equal("Ë-EÉ ", Codigo.Cod2de5IntMod11Base7("1,2x3"))
        Assert.Equal("Ë-EÉ ", Codigo.Cod2de5IntMod11Base9("1 2-3"))
    End Sub

    <Fact>
    Public Sub PadsAnOddCountWithALeadingZeroAfterTheCheckDigit()
        Assert.Equal("Ë-CÉ ", Codigo.Cod2de5Int("1234"))
        ' "12" gets check digit 3 (Mod10) or 4 (Mod11), then "0" in front
        Assert.Equal("ËÁ8É ", Codigo.Cod2de5IntMod10("12"))
        Assert.Equal("ËÁ9É ", Codigo.Cod2de5IntMod11Base7("12"))
        Assert.Equal("ËÁ9É ", Codigo.Cod2de5IntMod11Base9("12"))
    End Sub

    <Fact>
    Public Sub MapsStraightAndMovedPairs()
        Assert.Equal("Ë!#~É ", Codigo.Cod2de5Int("000293"))
        Assert.Equal("ËÁêâ¿ãïçÉ ", Codigo.Cod2de5Int("01949596979899"))
    End Sub

    <Fact>
    Public Sub EmptyOrNonDigitInputIsHarmless()
        Assert.Equal("ËÉ ", Codigo.Cod2de5Int(""))
        Assert.Equal("ËÉ ", Codigo.Cod2de5Int("abc"))
        Assert.Equal("Ë!É ", Codigo.Cod2de5IntMod10(""))
        Assert.Equal("Ë!É ", Codigo.Cod2de5IntMod11Base7("abc"))
        Assert.Equal("Ë!É ", Codigo.Cod2de5IntMod11Base9(" "))
    End Sub

    <Fact>
    Public Sub Mod10SumThatIsAMultipleOfTenGivesCheckDigitZero()
        ' 5*3 + 5*1 = 20: "0550"
        Assert.Equal("Ë&SÉ ", Codigo.Cod2de5IntMod10("55"))
    End Sub

    <Fact>
    Public Sub Mod11RemainderZeroOrOneGivesCheckDigitZero()
        ' 1*2 + 3*3 = 11 (remainder 0): "0310"; 1*2 + 7*3 = 23 (remainder 1): "0710"
        Assert.Equal("Ë$+É ", Codigo.Cod2de5IntMod11Base7("31"))
        Assert.Equal("Ë(+É ", Codigo.Cod2de5IntMod11Base7("71"))
        Assert.Equal("Ë$+É ", Codigo.Cod2de5IntMod11Base9("31"))
        Assert.Equal("Ë(+É ", Codigo.Cod2de5IntMod11Base9("71"))
    End Sub

    <Fact>
    Public Sub Mod11WeightsRestartAtTwo()
        ' The leading 1 takes weight 2 again, remainder 2, check digit 9
        Assert.Equal("Ë+!!*É ", Codigo.Cod2de5IntMod11Base7("1000000"))
        Assert.Equal("Ë+!!!*É ", Codigo.Cod2de5IntMod11Base9("100000000"))
    End Sub
End Class
