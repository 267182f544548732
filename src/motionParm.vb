''' <summary>
''' Groups seven numeric fields of mixed widths as one value type without methods.
''' </summary>
Public Structure motionParm
    Dim x0 As Short
    Dim Lx As Short
    Dim T0 As Integer
    Dim H As Short
    Dim Vx As Double
    Dim Ypara As Double
    Dim div As Integer

End Structure
