' Stand-in for the outside UnitConversion library: only the members that ConversionData calls.
Namespace UnitConversion

    ' 0, the default, stands for any other unit type.
    Public Enum UnitTypeEnum
        TypePressure = 1
        TypeFlowRate = 2
    End Enum

    Public Class UnitConvert
        Inherits UserControl

        Public Property DisplayUnitType As UnitTypeEnum
        Public Property AtmPressure As Single
    End Class

End Namespace
