' Declares two Short-based enumerations that the public module makes available program-wide.
Option Explicit On

Public Module GenShared

	Public Enum CentroidMethod As Short
		Average
		Median
		Standard
		HalfExtents
		AlwaysInside
	End Enum
	
	Public Enum RegionScope As Short
		''' <summary>
		''' All is zero, with Inner and Outer on opposite signs.
		''' </summary>
		All = 0
		Inner = -1
		Outer = 1
	End Enum

End Module
