''' <summary>
''' Checks Verylong addition and multiplication, both between two values and with whole-valued
''' Doubles, plus its padding, reversal and zero-appending string helpers.
''' </summary>
Public Class VerylongTests
    ''' <summary>
    ''' Builds each operand by assigning a decimal string to Value.
    ''' </summary>
    Private Shared Function Make(digits As String) As Verylong
        Dim v As New Verylong()
        v.Value = digits
        Return v
    End Function

    <Fact>
    Public Sub AddsTwoVerylongs()
        Dim a = Make("314159265358979323846264338327950288")
        Dim b = Make("271828182845904523536028747135266249")
        Assert.Equal("585987448204883847382293085463216537", (a + b).Value)
        ' Both operands keep their digits after the sum, so + leaves them unchanged.
        Assert.Equal("314159265358979323846264338327950288", a.Value)
        Assert.Equal("271828182845904523536028747135266249", b.Value)
        ' Here 5 + 7 = 12 carries 1, and 9 + 1 = 10 carries again, so the result grows to three
        ' digits.
        Assert.Equal("102", (Make("95") + Make("7")).Value)
    End Sub

    <Fact>
    Public Sub MultipliesTwoVerylongs()
        Dim a = Make("314159265358979323846264338327950288")
        Dim b = Make("271828182845904523536028747135266249")
        Assert.Equal("85397342226735670654635508695465744592556887448308321663017903316229712", (a * b).Value)
    End Sub

    <Fact>
    Public Sub AddsADouble()
        Assert.Equal("1234567890123457", (Make("1") + 1234567890123456.0).Value)
        ' A fractional Double such as 2.5 raises ArgumentOutOfRangeException rather than being
        ' rounded.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() Make("10") + 2.5)
    End Sub

    <Fact>
    Public Sub MultipliesByADouble()
        Assert.Equal("3000000000000000", (Make("3") * 1.0E+15).Value)
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() Make("10") * -3.0)
    End Sub

    <Fact>
    Public Sub FillstrPadsTheShorterString()
        ' y has 32769 digits, so x gains 32768 leading zeros to match.
        Dim x = "7", y = New String("1"c, 32769)
        Verylong.Fillstr(x, y)
        Assert.Equal(New String("0"c, 32768) & "7", x)
        Assert.Equal(New String("1"c, 32769), y)
        ' Only the shorter argument is padded, and an equal-length pair stays unchanged.
        x = "1234" : y = "7"
        Verylong.Fillstr(x, y)
        Assert.Equal("1234", x)
        Assert.Equal("0007", y)
        x = "12" : y = "34"
        Verylong.Fillstr(x, y)
        Assert.Equal("12", x)
        Assert.Equal("34", y)
    End Sub

    <Fact>
    Public Sub StrInvReverses()
        Assert.Equal("54321", Verylong.StrInv("12345"))
    End Sub

    <Fact>
    Public Sub Mult10AppendsZeros()
        Assert.Equal("42000", Verylong.mult10("42", 3))
        Assert.Equal("42", Verylong.mult10("42", 0))
    End Sub
End Class
