' Hashes the cattle record by joining its field values into one string and hashing that text.
Option Strict Off
Option Explicit On

Partial Public Class clsCattle

#Region "Private Variables"

#End Region

	Public Overrides Function GetHashCode() As Integer
		' Fields go in a fixed order without separators, so adding or reordering one changes every
		' hash.
		Dim f As New System.Text.StringBuilder()
		f.Append(_Name)
		f.Append(_Location)
		f.Append(_SolutionLevel)
		f.Append(_LocationType)
		f.Append(_FarmType)
		' CStr formats numbers with the current culture, so identical values can hash differently
		' under other regional settings.
		f.Append(CStr(_NumAnimals))
		f.Append(CStr(_DaysInCycle))
		f.Append(_AnimalType)
		f.Append(CStr(_Age))
		f.Append(CStr(_DaysPreg))
		f.Append(CStr(_DaysSinceCalving))
		f.Append(CStr(_CalvingInterval))
		f.Append(CStr(_CBW))
		f.Append(CStr(_AOFC))
		f.Append(CStr(_MilkProduction))
		f.Append(CStr(_MilkFat))
		f.Append(CStr(_MilkProtein))
		f.Append(CStr(_MilkLactose))
		f.Append(CStr(_RelativeMilkProd))
		f.Append(CStr(_BCS9))
		f.Append(CStr(_BCS5))
		f.Append(CStr(_Target_BCS9))
		f.Append(CStr(_Target_BCS5))
		f.Append(CStr(_DaysToReachTargetBCS))
		f.Append(_BreedType)
		f.Append(_BreedingSystem)
		f.Append(_Breed_1)
		f.Append(_Breed_2)
		f.Append(_Breed_3)
		f.Append(_Additive)
		f.Append(CStr(_HairDepth))
		f.Append(_CoatCondition)
		f.Append(_Panting)
		f.Append(CStr(_Scale_Weight))
		f.Append(_HowToComputeGain)
		f.Append(CStr(TotalDMFed))
		' Changing a field after the object is put in a hash-keyed collection leaves it filed
		' under its old code.
		Return f.ToString().GetHashCode()
	End Function

End Class
