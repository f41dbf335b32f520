Imports Bokisexpress.Module1

''' <summary>
''' The rules that the jobs rest on: amounts, dates, accounts, the voucher number and the key.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub AmountsReadAndWriteTheirSigns()
        ' Listen empties Shown, so the final Contains check sees only the messages raised by this
        ' test.
        Listen()
        ' A trailing minus marks a negative amount, Chr(150) counts the same, and a blank reads as
        ' 0.
        Assert.Equal(-12.5, SalToVal("12,50-"))
        Assert.Equal(-12.5, SalToVal("12,50" & Chr(150)))
        Assert.Equal(12.5, SalToVal("12,50+"))
        Assert.Equal(0, SalToVal(" "))
        ' Writing goes the other way: negatives end in Chr(150), positives in "+", and zero in a
        ' space.
        Assert.Equal("12,50" & Chr(150), ValToSal(-12.5, "#######0.00"))
        Assert.Equal("12,50+", ValToSal(12.5, "#######0.00"))
        Assert.Equal("0,00 ", ValToSal(0, "#######0.00"))
        Assert.Equal(1234.5, Value("1234,5"))
        ' An amount of 100 million or more is capped at 99999999.99, and a message is shown.
        Assert.Equal(99999999.99, Value("123456789"))
        Assert.Contains("Belopp mindre än 100 miljoner kan bokföras. Programmet justerar beloppet.", Shown)
    End Sub

    <Fact>
    Public Sub DatumOKKnowsTheMonthLengthsAnd29February()
        ' Dates are six digits, year-month-day; 24 is a leap year and 25 is not, so 29 February
        ' passes only for 24.
        Assert.True(DatumOK("260430"))
        Assert.False(DatumOK("260431"))
        Assert.True(DatumOK("240229"))
        Assert.False(DatumOK("250229"))
        Assert.False(DatumOK("261301"))
        Assert.False(DatumOK("260100"))
        Assert.False(DatumOK("2601"))
    End Sub

    <Fact>
    Public Sub KontoOKWantsANumberFrom1000To9999AndAName()
        Listen()
        Assert.True(KontoOK("1910 KASSA"))
        Assert.False(KontoOK("999 KASSA"))
        Assert.False(KontoOK("1910"))
        ' Each refused account adds exactly one message, in call order; the accepted one adds
        ' none.
        Assert.Equal({"Kontonumret ska vara 1000-9999 och följas av ett mellanslag.", "Kontot saknar beskrivande text."}, Shown)
    End Sub

    <Fact>
    Public Sub BokGetDerivesTheVoucherNumberFromTheFileLength()
        Dim path = NewBook("nummer.bok")
        BokGet(path)
        ' A book with no vouchers gives 1; after the two vouchers of BookWithVouchers the next
        ' number is 3.
        Assert.Equal(1, verifikationsnummer)
        BookWithVouchers("nummer.bok")
        BokGet(IO.Path.Combine(Folder, "nummer.bok"))
        Assert.Equal(3, verifikationsnummer)
    End Sub

    <Fact>
    Public Sub NyckelOKRefusesAnEmptyAndAMadeUpKey()
        ' A clean folder and a fresh start leave no settings from earlier tests.
        Clean()
        StartBokis()
        Assert.False(NyckelOK("FIRMA AB", "5566778899", ""))
        Assert.False(NyckelOK("FIRMA AB", "", "ABCDEF"))
        Assert.False(NyckelOK("FIRMA AB", "5566778899", "ABCDEFGHJKMNPQRSTUVWXYZ2345678"))
    End Sub
End Class
