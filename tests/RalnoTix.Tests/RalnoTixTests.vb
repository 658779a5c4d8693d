Imports Xunit
Imports RalnoTix

Public Class RalnoTixTests
    <Fact>
    Public Sub CaricoCritico_LoadShapeAndMoment()
        Dim c As New CaricoCritico()
        Dim ki As Single = 0, pk, lambda, m As Single
        ' De 1000 mm, no liner and Ki 0: i = 3.14/64, P = 1000, e = 1e4.
        c.Carico_Critico(10, 1000, 0, 1, 1, 2, ki, 0.001, pk, lambda, m)
        Assert.Equal(2 * Math.Sqrt(1000 * 10000.0 * 0.0490625), pk, 1)
        Assert.Equal(3.14 * (10000.0 * 0.0490625 / 1000) ^ 0.25, lambda, 4)
        Assert.Equal(10 / lambda, m, 4)
        ' A negative load gives NaN and leaves lambda and M as passed in.
        lambda = 7 : m = 8
        c.Carico_Critico(10, 1000, 0, 1, 1, 2, ki, -0.001, pk, lambda, m)
        Assert.True(Single.IsNaN(pk))
        Assert.Equal(7, lambda) : Assert.Equal(8, m)
    End Sub

    <Fact>
    Public Sub CaricoCritico_FrictionDiameterInMillimetres()
        Dim c As New CaricoCritico()
        Dim ki As Single = 1, pk, lambda, m As Single
        ' De 1000 mm, Dp 1200 mm, Ki 1, n 2: i = 3.14/64 * (1 + (1.2^4 - 1) / 2), P = 1000 * 1200.
        c.Carico_Critico(10, 1000, 0, 1200, 1, 2, ki, 0.001, pk, lambda, m)
        Dim i = 0.0490625 * (1 + (1.2 ^ 4 - 1) / 2)
        Assert.Equal(1, pk / (2 * Math.Sqrt(1200000.0 * 10000.0 * i)), 4)
    End Sub

    <Fact>
    Public Sub CedimentoElastico_BothBranchesAndChecks()
        Dim c As New Cedimento(), err As String = "x"
        Assert.Equal(2400 / (3.14 * 24000), c.CedimentoElastico(100, 200, 2, 0.5, 10, 1, 24000, err), 5)
        Assert.Equal("", err)
        Assert.Equal(4 * (3000 - 8 * 200 * 0.5) / (3.14 * 24000), c.CedimentoElastico(300, 200, 2, 0.5, 10, 1, 24000, err), 5)
        ' Each failed check returns 0 with a message. The message table's resource is not in the
        ' assembly, so the message is the runtime's error text.
        For Each bad In {({100.0F, 200, 2, 0.5, 10, 1, 100}), ({100.0F, 200, 2, 1.5, 10, 1, 24000}), ({100.0F, 200, 12, 0.5, 10, 1, 24000}), ({0F, 200, 2, 0.5, 10, 1, 24000})}
            err = ""
            Assert.Equal(0, c.CedimentoElastico(bad(0), bad(1), bad(2), bad(3), bad(4), bad(5), bad(6), err))
            Assert.NotEqual("", err)
        Next
    End Sub

    <Fact>
    Public Sub CedimentoRigido_SplitsLoadBetweenShaftAndBase()
        Dim c As New Cedimento(), err As String = ""
        Dim s = c.CedimentoRigido(150, 200, 100, 10000, 0.0012, 0.5, 0.5, err)
        Assert.Equal("", err)
        ' The shaft load at s and the rest of Q on the base both give back s.
        Dim qs = 100 * s / (0.0012 * 0.5 + s)
        Assert.Equal(s, c.CedimentoRigidoShaft(qs, 100, 0.0012, 0.5, err), 5)
        Assert.Equal(s, c.CedimentoRigidoBaseResistance(150 - qs, 200, 0.5, 10000, err), 5)
        ' A non-positive Qbu is taken as 2.
        Dim s2 = c.CedimentoRigido(80, 0, 100, 10000, 0.0012, 0.5, 0.5, err)
        Assert.True(s2 > 0)
        Assert.Equal(c.CedimentoRigido(80, 2, 100, 10000, 0.0012, 0.5, 0.5, err), s2)
        Assert.Equal("", err)
        ' Q above Qsu + Qbu has no settlement.
        Assert.Equal(0, c.CedimentoRigido(150, 2, 100, 10000, 0.0012, 0.5, 0.5, err))
        Assert.NotEqual("", err)
        err = ""
        Assert.Equal(0, c.CedimentoRigido(150, 200, 100, 0, 0.0012, 0.5, 0.5, err))
        Assert.NotEqual("", err)
        err = ""
        Assert.Equal(0, c.CedimentoRigido(150, 200, 100, 10000, 0.002, 0.5, 0.5, err))
        Assert.NotEqual("", err)
    End Sub

    <Fact>
    Public Sub CedimentoShaftAndBase_Values()
        Dim c As New Cedimento(), err As String = ""
        Assert.Equal(0.0006, c.CedimentoRigidoShaft(100, 200, 0.0012, 0.5, err), 6)
        Assert.Equal(0.024, CSng(c.CedimentoRigidoBaseResistance(100, 200, 0.5, 10000, err)), 5)
        Assert.Equal("", err)
    End Sub

    <Fact>
    Public Sub CedimentoShaftAndBase_RefuseBadInput()
        Dim c As New Cedimento(), e1, e2, e3, e4, e5 As String
        Refused(c.CedimentoRigidoShaft(100, 200, 0.002, 0.5, e1), e1)
        Refused(c.CedimentoRigidoShaft(0, 200, 0.0012, 0.5, e2), e2)
        Refused(c.CedimentoRigidoShaft(200, 200, 0.0012, 0.5, e3), e3)
        Refused(c.CedimentoRigidoBaseResistance(100, 200, 0.5, 0, e4), e4)
        Refused(c.CedimentoRigidoBaseResistance(200, 200, 0.5, 10000, e5), e5)
    End Sub

    Private Shared Sub Refused(v As Object, err As String)
        Assert.Equal(0, CSng(v))
        Assert.False(String.IsNullOrEmpty(err))
    End Sub
End Class
