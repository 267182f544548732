' Numeric helpers: c_sin_tmp sums the series of sin(angle)/angle term by term until adding a term
' no longer changes the total, and c_sin evaluates a quadratic in t1 whose coefficients come from
' lambda through Math.Atan.
Option Strict Off
Option Explicit On
#Const LANG_ENG = 1

Module riz_module
	Function c_sin_tmp(ByVal angle As Double) As Double
		Dim sin_0, sin_i, angle2, tmp As Double
		Dim i As Short
		
		angle2 = angle * angle
		sin_i = 1
		sin_0 = 1
		i = 1
		Do 
            i = i + 2
            sin_i = sin_i * angle2 / (-(i * (i - 1)))
            tmp = sin_0
            sin_0 = sin_0 + sin_i
        Loop Until sin_0 = tmp
        c_sin_tmp = sin_0
    End Function
	
	Function c_sin(ByVal lambda As Double, ByVal t1 As Double, ByVal t2 As Double, ByVal t0 As Double) As Double
		Dim k0, p0 As Double
		
		k0 = (2 * ((Math.Atan(2 * lambda - 1) / lambda) - 2))
		p0 = (t0 * Math.Atan(2 * lambda - 1) / lambda) - t0 * 2
		
		c_sin = -t1 * t1 * k0 * k0 / t0 + 2 * k0 * t1 * t2 / t0 + p0 * t1 / t0
        
    End Function
	
End Module
