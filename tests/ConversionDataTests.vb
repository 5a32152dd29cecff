Imports UnitConversion

Public Class ConversionDataTests

    ''' <summary>
    ''' Pressure sits on the form and flow inside a panel, so this checks that
    ''' SetAtmPressureRecursive descends into containers and sets only pressure and flow-rate units,
    ''' leaving the default unit type at 1.
    ''' </summary>
    <Fact>
    Public Sub SetAtmPressureRecursiveSetsPressureAndFlowRateOnly()
        Dim form As New Form, panel As New Panel
        Dim pressure As New UnitConvert With {.DisplayUnitType = UnitTypeEnum.TypePressure, .AtmPressure = 1}
        Dim flow As New UnitConvert With {.DisplayUnitType = UnitTypeEnum.TypeFlowRate, .AtmPressure = 1}
        Dim other As New UnitConvert With {.AtmPressure = 1}
        panel.Controls.Add(flow)
        form.Controls.AddRange({pressure, panel, other})

        ConversionData.SetAtmPressureRecursive(form, 14.7F)

        Assert.Equal(14.7F, pressure.AtmPressure)
        Assert.Equal(14.7F, flow.AtmPressure)
        Assert.Equal(1.0F, other.AtmPressure)
    End Sub

    ''' <summary>
    ''' Text that cannot be parsed, such as "abc", must give 0 rather than throw.
    ''' </summary>
    <Fact>
    Public Sub ParseFloatOrZeroGivesZeroForBadText()
        Assert.Equal(2.5F, ConversionData.ParseFloatOrZero("2.5"))
        Assert.Equal(0.0F, ConversionData.ParseFloatOrZero("abc"))
    End Sub

    ''' <summary>
    ''' "nested" sits inside the panel, so its Nothing result shows the lookup checks only the
    ''' parent's direct children, just as an unknown name gives Nothing.
    ''' </summary>
    <Fact>
    Public Sub FindControlByNameFindsDirectChildrenOnly()
        Dim form As New Form, panel As New Panel With {.Name = "panel"}
        panel.Controls.Add(New TextBox With {.Name = "nested"})
        form.Controls.Add(panel)

        Assert.Same(panel, ConversionData.FindControlByName(form, "panel"))
        Assert.Null(ConversionData.FindControlByName(form, "nested"))
        Assert.Null(ConversionData.FindControlByName(form, "missing"))
    End Sub

End Class
