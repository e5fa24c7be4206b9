''' <summary>
''' Estimates hydrant flow from the diameter and discharge coefficient held in the two properties.
''' CalculateHydrantFlow_GPM turns a flow pressure into gallons per minute.
''' CalculateHydrantFlow_20PSI projects a measured flow to a residual of 20. Both round to one
''' decimal, with halves away from zero.
''' </summary>
Public Class clsGoHydrantCalc
    Dim mvarHydrant_Diameter As Double
    Dim mvarHydrant_Coef As Double
    Const MODULE_NAME As String = ".clsGoHydrantCalc"

    Friend Property Hydrant_Diameter() As Double
        Get
            Return mvarHydrant_Diameter
        End Get
        Set(ByVal Value As Double)
            mvarHydrant_Diameter = Value
        End Set
    End Property

    Friend Property Hydrant_Coef() As Double
        Get
            Return mvarHydrant_Coef
        End Get
        Set(ByVal Value As Double)
            mvarHydrant_Coef = Value
        End Set
    End Property

    Friend Function CalculateHydrantFlow_GPM(ByVal argFlowPressure As Double) As Double
        ' Any runtime error jumps to L0, which leaves the return value at its default of 0.
        On Error GoTo L0
        Dim lFlow As Double
        ' Example: diameter 2.5, coefficient 0.9, pressure 25 gives 29.83 × 6.25 × 0.9 × 5 =
        ' 838.96875, which rounds to 839.0.
        lFlow = 29.83 * mvarHydrant_Diameter ^ 2 * mvarHydrant_Coef * argFlowPressure ^ 0.5
        CalculateHydrantFlow_GPM = Math.Round(lFlow, 1, MidpointRounding.AwayFromZero)
L0:
    End Function

    Friend Function CalculateHydrantFlow_20PSI(ByVal argStaticPressure As Double, ByVal argResidualPressure As Double, _
        ByVal argFlowGPM As Double) As Double

        On Error GoTo L0
        Dim lFlow As Double
        ' Example: static 80, residual 60, flow 1000 gives 1000 × (60/20)^0.54, about 1810. Static
        ' at or below residual would make the divisor zero or negative, so that case returns -1
        ' instead.
        If (argStaticPressure > argResidualPressure) Then
            lFlow = argFlowGPM * (argStaticPressure - 20) ^ 0.54 / (argStaticPressure - argResidualPressure) ^ 0.54
            CalculateHydrantFlow_20PSI = Math.Round(lFlow, 1, MidpointRounding.AwayFromZero)
            Exit Function
        End If
        CalculateHydrantFlow_20PSI = -1
        Exit Function
L0:
    End Function

End Class
