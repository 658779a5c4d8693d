Imports Xunit
Imports Dormeto.Converter
Imports Dormeto.Converter.clsMetricConvert

Public Class ConverterTests
    Private ReadOnly c As New clsMetricConvert()

    <Fact>
    Public Sub EachQuantityConverts()
        Assert.Equal(3.048, c.SdMetricConvert_Distance(10, sdConversionTypeDistance.Piedi_To_Metri), 9)
        Assert.Equal(19.6133, c.SdMetricConvert_Force(2, sdConversionTypeForce.Kilogrammi_To_Newton), 9)
        Assert.Equal(25000, c.SdMetricConvert_Surface(2.5, sdConversionTypeSurface.MetriQuadri_To_CentimetriQuadri), 9)
        Assert.Equal(35.314667, c.SdMetricConvert_Volume(1, sdConversionTypeVolume.MetriCubi_To_PiediCubi), 9)
        Assert.Equal(196.133, c.SdMetricConvert_Pressure(2, sdConversionTypePressure.KgCentimetriQuadri_To_KPascal), 3)
        Assert.Equal(19.6133, c.SdMetricConvert_Weigth(2000, sdConversionTypeWeigth.KgMetriCubo_To_KNewMetriCubo), 9)
        Assert.Equal(Math.PI, c.SdMetricConvert_Angoli(180, sdConversionTypeAngoli.Sessagesimali_To_Radianti), 6)
    End Sub

    ' daN stands for daN/cm² throughout: every X_To_daN must undo daN_To_X (within the
    ' class's rounded constants), including the per-cm² force units and t/cm².
    <Theory>
    <InlineData("KgCentimetriQuadri", "KgCentimetriQuadri")>
    <InlineData("TonnCentimetriQuadri", "TonnCentimetriQuadri")>
    <InlineData("TonnMetriQuadri", "TonnMetriQuadri")>
    <InlineData("NewtCentimetriQuadri", "NewtCentimetriQuadri")>
    <InlineData("KNewtCentimetriQuadri", "KNewCentimetriQuadri")>
    <InlineData("MNewtCentimetriQuadri", "MNewCentimetriQuadri")>
    <InlineData("KPascal", "KPascal")>
    <InlineData("Atmosfera", "Atmosfera")>
    Public Sub DaN_IsTheInverseOfEachUnit(fromUnit As String, toUnit As String)
        Dim there = c.SdMetricConvert_Pressure(1, [Enum].Parse(GetType(sdConversionTypePressure), fromUnit & "_To_daN"))
        Dim back = c.SdMetricConvert_Pressure(there, [Enum].Parse(GetType(sdConversionTypePressure), "daN_To_" & toUnit))
        Assert.Equal(1, back, 2)
    End Sub

    <Fact>
    Public Sub ValueOutsideTheEnum_GivesZero()
        Assert.Equal(0, c.SdMetricConvert_Distance(5, CType(99, sdConversionTypeDistance)))
        Assert.Equal(0, c.SdMetricConvert_Pressure(5, CType(-1, sdConversionTypePressure)))
    End Sub
End Class
