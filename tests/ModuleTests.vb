''' <summary>
''' Checks IPtoInt and InttoIP: first octets above 127 give negative values, both directions agree,
''' and malformed text or an octet of 256 gives 0.
''' </summary>
Public Class ModuleTests

    <Fact>
    Public Sub IPsConvertAsSignedNetworkOrderIntegers()
        Assert.Equal(-1062731776, IPtoInt("192.168.0.0"))
        Assert.Equal(167772160, IPtoInt("10.0.0.0"))
        Assert.Equal(-1407188993, IPtoInt("172.31.255.255"))
        Assert.Equal("192.168.0.1", InttoIP(-1062731775))
        Assert.Equal("172.31.255.255", InttoIP(-1407188993))
        Assert.Equal(0, IPtoInt("abc"))
        Assert.Equal(0, IPtoInt("1.2.3"))
        Assert.Equal(0, IPtoInt("1.2.3.256"))
    End Sub

End Class
