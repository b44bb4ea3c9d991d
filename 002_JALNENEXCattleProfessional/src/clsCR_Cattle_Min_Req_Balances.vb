''' <summary>
''' Read-only snapshot of the requirement figures held by a clsCattle. There are 138 values:
''' seven groups of 17 nutrients (fecal, urine, misc, sweat, maintenance, total, balance), then
''' DCAD1, DCAD2 and 17 per_ values. The nutrient order Ca, P, Mg, K, S, Na, Cl, Fe, Zn, Cu, Mn,
''' Se, Co, I, VitA, VitD, VitE is the same in every group. Adding a nutrient means a property,
''' a field and an assignment in New for each group.
''' </summary>
Public Class clsCR_Cattle_Min_Req_Balances
	'CR MINERAL REQUIREMENTS
	'Mineral Fecal Requirements
	Public ReadOnly Property Ca_Fecal_Req() As Single
		Get
			' Returns the stored copy, so repeated reads give the same number for the life of
			' this instance.
			Return _Ca_Fecal_Req
		End Get
	End Property
	''' <summary>
	''' The private fields are written only in New. A new property whose field gets no
	''' assignment there reads 0, the default for Single, and no error is raised.
	''' </summary>
	Private _Ca_Fecal_Req As Single

	''' <summary>
	''' P is second here and second in every later group and among the per_ values, so in any group
	''' the nth property names the same nutrient as the nth property of the fecal group.
	''' </summary>
	Public ReadOnly Property P_Fecal_Req() As Single
		Get
			' The getter reads only the private field. This class keeps no reference to the
			' clsCattle passed to New, so a read never reaches that object and still works after
			' it has been changed or released.
			Return _P_Fecal_Req
		End Get
	End Property
	''' <summary>
	''' No field here has an initializer. New assigns every one of them before the instance is
	''' handed back, so a caller sees 0 only when C itself supplied 0.
	''' </summary>
	Private _P_Fecal_Req As Single

	Public ReadOnly Property Mg_Fecal_Req() As Single
		Get
			Return _Mg_Fecal_Req
		End Get
	End Property
	''' <summary>
	''' Mg, like each nutrient, has one property in each of the seven 17-member groups and one among
	''' the per_ values, eight properties in all, each with its own backing field.
	''' </summary>
	Private _Mg_Fecal_Req As Single

	Public ReadOnly Property K_Fecal_Req() As Single
		Get
			Return _K_Fecal_Req
		End Get
	End Property
	''' <summary>
	''' The only link between this property, its field and the member of C read in New is the shared
	''' spelling K_Fecal_Req. Nothing in the language ties them together otherwise.
	''' </summary>
	Private _K_Fecal_Req As Single

	Public ReadOnly Property S_Fecal_Req() As Single
		Get
			Return _S_Fecal_Req
		End Get
	End Property
	''' <summary>
	''' The getter has no logic, so whatever Single value C supplied, including a negative figure or
	''' NaN, reaches callers unchanged. Nothing in this class rejects or clamps a value.
	''' </summary>
	Private _S_Fecal_Req As Single

	Public ReadOnly Property Na_Fecal_Req() As Single
		Get
			Return _Na_Fecal_Req
		End Get
	End Property
	Private _Na_Fecal_Req As Single

	Public ReadOnly Property Cl_Fecal_Req() As Single
		Get
			Return _Cl_Fecal_Req
		End Get
	End Property
	Private _Cl_Fecal_Req As Single

	Public ReadOnly Property Fe_Fecal_Req() As Single
		Get
			' Fe is entry eight of 17, and it holds that slot in every group, so code that pairs
			' groups by position must keep all 17 slots in the listed order.
			Return _Fe_Fecal_Req
		End Get
	End Property
	Private _Fe_Fecal_Req As Single

	Public ReadOnly Property Zn_Fecal_Req() As Single
		Get
			Return _Zn_Fecal_Req
		End Get
	End Property
	Private _Zn_Fecal_Req As Single

	Public ReadOnly Property Cu_Fecal_Req() As Single
		Get
			Return _Cu_Fecal_Req
		End Get
	End Property
	Private _Cu_Fecal_Req As Single

	Public ReadOnly Property Mn_Fecal_Req() As Single
		Get
			Return _Mn_Fecal_Req
		End Get
	End Property
	Private _Mn_Fecal_Req As Single

	Public ReadOnly Property Se_Fecal_Req() As Single
		Get
			' Se, like every other property of this class, has no setter, and its field is
			' Private. The only place it can change is New, which runs once per instance.
			Return _Se_Fecal_Req
		End Get
	End Property
	Private _Se_Fecal_Req As Single

	Public ReadOnly Property Co_Fecal_Req() As Single
		Get
			Return _Co_Fecal_Req
		End Get
	End Property
	Private _Co_Fecal_Req As Single

	Public ReadOnly Property I_Fecal_Req() As Single
		Get
			Return _I_Fecal_Req
		End Get
	End Property
	Private _I_Fecal_Req As Single

	Public ReadOnly Property VitA_Fecal_Req() As Single
		Get
			Return _VitA_Fecal_Req
		End Get
	End Property
	Private _VitA_Fecal_Req As Single

	Public ReadOnly Property VitD_Fecal_Req() As Single
		Get
			Return _VitD_Fecal_Req
		End Get
	End Property
	Private _VitD_Fecal_Req As Single

	Public ReadOnly Property VitE_Fecal_Req() As Single
		Get
			' VitE closes the fecal group at slot 17. The urine group that follows starts again at
			' Ca with the same order.
			Return _VitE_Fecal_Req
		End Get
	End Property
	Private _VitE_Fecal_Req As Single

	'Mineral Urine Requirements
	Public ReadOnly Property Ca_Urine_Req() As Single
		Get
			' The urine group repeats the fecal layout member for member, with Urine in place of
			' Fecal in both the property name and the field name.
			Return _Ca_Urine_Req
		End Get
	End Property
	''' <summary>
	''' This field is filled from C.Ca_Urine_Req in New and from nowhere else. Renaming it means
	''' changing both the getter above and that assignment.
	''' </summary>
	Private _Ca_Urine_Req As Single

	Public ReadOnly Property P_Urine_Req() As Single
		Get
			Return _P_Urine_Req
		End Get
	End Property
	Private _P_Urine_Req As Single

	Public ReadOnly Property Mg_Urine_Req() As Single
		Get
			Return _Mg_Urine_Req
		End Get
	End Property
	Private _Mg_Urine_Req As Single

	Public ReadOnly Property K_Urine_Req() As Single
		Get
			Return _K_Urine_Req
		End Get
	End Property
	Private _K_Urine_Req As Single

	Public ReadOnly Property S_Urine_Req() As Single
		Get
			Return _S_Urine_Req
		End Get
	End Property
	Private _S_Urine_Req As Single

	Public ReadOnly Property Na_Urine_Req() As Single
		Get
			Return _Na_Urine_Req
		End Get
	End Property
	Private _Na_Urine_Req As Single

	Public ReadOnly Property Cl_Urine_Req() As Single
		Get
			Return _Cl_Urine_Req
		End Get
	End Property
	Private _Cl_Urine_Req As Single

	Public ReadOnly Property Fe_Urine_Req() As Single
		Get
			Return _Fe_Urine_Req
		End Get
	End Property
	Private _Fe_Urine_Req As Single

	Public ReadOnly Property Zn_Urine_Req() As Single
		Get
			Return _Zn_Urine_Req
		End Get
	End Property
	Private _Zn_Urine_Req As Single

	Public ReadOnly Property Cu_Urine_Req() As Single
		Get
			Return _Cu_Urine_Req
		End Get
	End Property
	Private _Cu_Urine_Req As Single

	Public ReadOnly Property Mn_Urine_Req() As Single
		Get
			Return _Mn_Urine_Req
		End Get
	End Property
	Private _Mn_Urine_Req As Single

	Public ReadOnly Property Se_Urine_Req() As Single
		Get
			Return _Se_Urine_Req
		End Get
	End Property
	''' <summary>
	''' Se in the urine group is independent of Se in the fecal group. Each is its own field copied
	''' from its own member of C, and neither is derived from the other.
	''' </summary>
	Private _Se_Urine_Req As Single

	Public ReadOnly Property Co_Urine_Req() As Single
		Get
			Return _Co_Urine_Req
		End Get
	End Property
	Private _Co_Urine_Req As Single

	Public ReadOnly Property I_Urine_Req() As Single
		Get
			Return _I_Urine_Req
		End Get
	End Property
	Private _I_Urine_Req As Single

	Public ReadOnly Property VitA_Urine_Req() As Single
		Get
			Return _VitA_Urine_Req
		End Get
	End Property
	Private _VitA_Urine_Req As Single

	Public ReadOnly Property VitD_Urine_Req() As Single
		Get
			Return _VitD_Urine_Req
		End Get
	End Property
	Private _VitD_Urine_Req As Single

	Public ReadOnly Property VitE_Urine_Req() As Single
		Get
			Return _VitE_Urine_Req
		End Get
	End Property
	Private _VitE_Urine_Req As Single

	'Mineral Miscellaneous Requirements
	Public ReadOnly Property Ca_Misc_Req() As Single
		Get
			' The misc group keeps the same 17 slots and names its members Nutrient_Misc_Req,
			' matching the members of C that New reads.
			Return _Ca_Misc_Req
		End Get
	End Property
	''' <summary>
	''' This field is written once, in New, from C.Ca_Misc_Req, and no other code in this class
	''' writes it.
	''' </summary>
	Private _Ca_Misc_Req As Single

	Public ReadOnly Property P_Misc_Req() As Single
		Get
			Return _P_Misc_Req
		End Get
	End Property
	Private _P_Misc_Req As Single

	Public ReadOnly Property Mg_Misc_Req() As Single
		Get
			Return _Mg_Misc_Req
		End Get
	End Property
	Private _Mg_Misc_Req As Single

	Public ReadOnly Property K_Misc_Req() As Single
		Get
			Return _K_Misc_Req
		End Get
	End Property
	Private _K_Misc_Req As Single

	Public ReadOnly Property S_Misc_Req() As Single
		Get
			Return _S_Misc_Req
		End Get
	End Property
	Private _S_Misc_Req As Single

	Public ReadOnly Property Na_Misc_Req() As Single
		Get
			Return _Na_Misc_Req
		End Get
	End Property
	Private _Na_Misc_Req As Single

	Public ReadOnly Property Cl_Misc_Req() As Single
		Get
			Return _Cl_Misc_Req
		End Get
	End Property
	Private _Cl_Misc_Req As Single

	Public ReadOnly Property Fe_Misc_Req() As Single
		Get
			Return _Fe_Misc_Req
		End Get
	End Property
	Private _Fe_Misc_Req As Single

	Public ReadOnly Property Zn_Misc_Req() As Single
		Get
			Return _Zn_Misc_Req
		End Get
	End Property
	Private _Zn_Misc_Req As Single

	Public ReadOnly Property Cu_Misc_Req() As Single
		Get
			Return _Cu_Misc_Req
		End Get
	End Property
	Private _Cu_Misc_Req As Single

	Public ReadOnly Property Mn_Misc_Req() As Single
		Get
			Return _Mn_Misc_Req
		End Get
	End Property
	Private _Mn_Misc_Req As Single

	Public ReadOnly Property Se_Misc_Req() As Single
		Get
			Return _Se_Misc_Req
		End Get
	End Property
	Private _Se_Misc_Req As Single

	Public ReadOnly Property Co_Misc_Req() As Single
		Get
			Return _Co_Misc_Req
		End Get
	End Property
	Private _Co_Misc_Req As Single

	Public ReadOnly Property I_Misc_Req() As Single
		Get
			Return _I_Misc_Req
		End Get
	End Property
	Private _I_Misc_Req As Single

	Public ReadOnly Property VitA_Misc_Req() As Single
		Get
			Return _VitA_Misc_Req
		End Get
	End Property
	Private _VitA_Misc_Req As Single

	Public ReadOnly Property VitD_Misc_Req() As Single
		Get
			Return _VitD_Misc_Req
		End Get
	End Property
	Private _VitD_Misc_Req As Single

	Public ReadOnly Property VitE_Misc_Req() As Single
		Get
			Return _VitE_Misc_Req
		End Get
	End Property
	Private _VitE_Misc_Req As Single

	'Mineral Sweat Requirements
	Public ReadOnly Property Ca_Sweat_Req() As Single
		Get
			' The sweat group follows the same pattern as the three groups above, with Sweat in
			' the name. Its values come straight from C with no arithmetic applied here.
			Return _Ca_Sweat_Req
		End Get
	End Property
	Private _Ca_Sweat_Req As Single

	Public ReadOnly Property P_Sweat_Req() As Single
		Get
			Return _P_Sweat_Req
		End Get
	End Property
	Private _P_Sweat_Req As Single

	Public ReadOnly Property Mg_Sweat_Req() As Single
		Get
			Return _Mg_Sweat_Req
		End Get
	End Property
	Private _Mg_Sweat_Req As Single

	Public ReadOnly Property K_Sweat_Req() As Single
		Get
			Return _K_Sweat_Req
		End Get
	End Property
	Private _K_Sweat_Req As Single

	Public ReadOnly Property S_Sweat_Req() As Single
		Get
			Return _S_Sweat_Req
		End Get
	End Property
	Private _S_Sweat_Req As Single

	Public ReadOnly Property Na_Sweat_Req() As Single
		Get
			Return _Na_Sweat_Req
		End Get
	End Property
	Private _Na_Sweat_Req As Single

	Public ReadOnly Property Cl_Sweat_Req() As Single
		Get
			Return _Cl_Sweat_Req
		End Get
	End Property
	Private _Cl_Sweat_Req As Single

	Public ReadOnly Property Fe_Sweat_Req() As Single
		Get
			Return _Fe_Sweat_Req
		End Get
	End Property
	Private _Fe_Sweat_Req As Single

	Public ReadOnly Property Zn_Sweat_Req() As Single
		Get
			Return _Zn_Sweat_Req
		End Get
	End Property
	Private _Zn_Sweat_Req As Single

	Public ReadOnly Property Cu_Sweat_Req() As Single
		Get
			Return _Cu_Sweat_Req
		End Get
	End Property
	Private _Cu_Sweat_Req As Single

	Public ReadOnly Property Mn_Sweat_Req() As Single
		Get
			Return _Mn_Sweat_Req
		End Get
	End Property
	Private _Mn_Sweat_Req As Single

	''' <summary>
	''' Se_Sweat_Req reads back exactly what New stored. Repeated reads return the same number for
	''' the life of the object.
	''' </summary>
	Public ReadOnly Property Se_Sweat_Req() As Single
		Get
			Return _Se_Sweat_Req
		End Get
	End Property
	Private _Se_Sweat_Req As Single

	Public ReadOnly Property Co_Sweat_Req() As Single
		Get
			Return _Co_Sweat_Req
		End Get
	End Property
	Private _Co_Sweat_Req As Single

	Public ReadOnly Property I_Sweat_Req() As Single
		Get
			Return _I_Sweat_Req
		End Get
	End Property
	Private _I_Sweat_Req As Single

	Public ReadOnly Property VitA_Sweat_Req() As Single
		Get
			Return _VitA_Sweat_Req
		End Get
	End Property
	Private _VitA_Sweat_Req As Single

	Public ReadOnly Property VitD_Sweat_Req() As Single
		Get
			Return _VitD_Sweat_Req
		End Get
	End Property
	Private _VitD_Sweat_Req As Single

	Public ReadOnly Property VitE_Sweat_Req() As Single
		Get
			Return _VitE_Sweat_Req
		End Get
	End Property
	Private _VitE_Sweat_Req As Single

	'Mineral Maintenance Requirements
	Public ReadOnly Property Ca_Maint_Req() As Single
		Get
			' Maintenance members use the short form Maint, as in C.Ca_Maint_Req. A property
			' spelled Maintenance would not line up with the member that New reads.
			Return _Ca_Maint_Req
		End Get
	End Property
	Private _Ca_Maint_Req As Single

	Public ReadOnly Property P_Maint_Req() As Single
		Get
			Return _P_Maint_Req
		End Get
	End Property
	Private _P_Maint_Req As Single

	Public ReadOnly Property Mg_Maint_Req() As Single
		Get
			Return _Mg_Maint_Req
		End Get
	End Property
	Private _Mg_Maint_Req As Single

	Public ReadOnly Property K_Maint_Req() As Single
		Get
			Return _K_Maint_Req
		End Get
	End Property
	Private _K_Maint_Req As Single

	Public ReadOnly Property S_Maint_Req() As Single
		Get
			Return _S_Maint_Req
		End Get
	End Property
	Private _S_Maint_Req As Single

	Public ReadOnly Property Na_Maint_Req() As Single
		Get
			Return _Na_Maint_Req
		End Get
	End Property
	Private _Na_Maint_Req As Single

	Public ReadOnly Property Cl_Maint_Req() As Single
		Get
			Return _Cl_Maint_Req
		End Get
	End Property
	Private _Cl_Maint_Req As Single

	Public ReadOnly Property Fe_Maint_Req() As Single
		Get
			Return _Fe_Maint_Req
		End Get
	End Property
	Private _Fe_Maint_Req As Single

	Public ReadOnly Property Zn_Maint_Req() As Single
		Get
			Return _Zn_Maint_Req
		End Get
	End Property
	Private _Zn_Maint_Req As Single

	Public ReadOnly Property Cu_Maint_Req() As Single
		Get
			Return _Cu_Maint_Req
		End Get
	End Property
	Private _Cu_Maint_Req As Single

	Public ReadOnly Property Mn_Maint_Req() As Single
		Get
			Return _Mn_Maint_Req
		End Get
	End Property
	Private _Mn_Maint_Req As Single

	Public ReadOnly Property Se_Maint_Req() As Single
		Get
			Return _Se_Maint_Req
		End Get
	End Property
	Private _Se_Maint_Req As Single

	Public ReadOnly Property Co_Maint_Req() As Single
		Get
			Return _Co_Maint_Req
		End Get
	End Property
	Private _Co_Maint_Req As Single

	Public ReadOnly Property I_Maint_Req() As Single
		Get
			Return _I_Maint_Req
		End Get
	End Property
	Private _I_Maint_Req As Single

	Public ReadOnly Property VitA_Maint_Req() As Single
		Get
			Return _VitA_Maint_Req
		End Get
	End Property
	Private _VitA_Maint_Req As Single

	Public ReadOnly Property VitD_Maint_Req() As Single
		Get
			Return _VitD_Maint_Req
		End Get
	End Property
	Private _VitD_Maint_Req As Single

	Public ReadOnly Property VitE_Maint_Req() As Single
		Get
			Return _VitE_Maint_Req
		End Get
	End Property
	Private _VitE_Maint_Req As Single

	'Mineral Total Requirements
	Public ReadOnly Property Total_Ca_Req() As Single
		Get
			' Names in this group put Total first, as in Total_Ca_Req, rather than following the
			' Nutrient_Kind_Req pattern of the groups above. New reads the member of C with this
			' same spelling.
			Return _Total_Ca_Req
		End Get
	End Property
	''' <summary>
	''' Because totals are copied and not summed, this value can differ from the sum of the five
	''' parts. With parts of 10, 2, 1, 0.5 and 13.5 (sum 27) and a total of 30 from C, this field
	''' holds 30.
	''' </summary>
	Private _Total_Ca_Req As Single

	Public ReadOnly Property Total_P_Req() As Single
		Get
			Return _Total_P_Req
		End Get
	End Property
	Private _Total_P_Req As Single

	Public ReadOnly Property Total_Mg_Req() As Single
		Get
			Return _Total_Mg_Req
		End Get
	End Property
	Private _Total_Mg_Req As Single

	Public ReadOnly Property Total_K_Req() As Single
		Get
			Return _Total_K_Req
		End Get
	End Property
	Private _Total_K_Req As Single

	Public ReadOnly Property Total_S_Req() As Single
		Get
			Return _Total_S_Req
		End Get
	End Property
	Private _Total_S_Req As Single

	Public ReadOnly Property Total_Na_Req() As Single
		Get
			Return _Total_Na_Req
		End Get
	End Property
	Private _Total_Na_Req As Single

	Public ReadOnly Property Total_Cl_Req() As Single
		Get
			Return _Total_Cl_Req
		End Get
	End Property
	Private _Total_Cl_Req As Single

	Public ReadOnly Property Total_Fe_Req() As Single
		Get
			Return _Total_Fe_Req
		End Get
	End Property
	Private _Total_Fe_Req As Single

	Public ReadOnly Property Total_Zn_Req() As Single
		Get
			Return _Total_Zn_Req
		End Get
	End Property
	Private _Total_Zn_Req As Single

	Public ReadOnly Property Total_Cu_Req() As Single
		Get
			Return _Total_Cu_Req
		End Get
	End Property
	Private _Total_Cu_Req As Single

	Public ReadOnly Property Total_Mn_Req() As Single
		Get
			Return _Total_Mn_Req
		End Get
	End Property
	Private _Total_Mn_Req As Single

	Public ReadOnly Property Total_Se_Req() As Single
		Get
			Return _Total_Se_Req
		End Get
	End Property
	Private _Total_Se_Req As Single

	Public ReadOnly Property Total_Co_Req() As Single
		Get
			Return _Total_Co_Req
		End Get
	End Property
	Private _Total_Co_Req As Single

	Public ReadOnly Property Total_I_Req() As Single
		Get
			Return _Total_I_Req
		End Get
	End Property
	Private _Total_I_Req As Single

	Public ReadOnly Property Total_VitA_Req() As Single
		Get
			Return _Total_VitA_Req
		End Get
	End Property
	Private _Total_VitA_Req As Single

	Public ReadOnly Property Total_VitD_Req() As Single
		Get
			Return _Total_VitD_Req
		End Get
	End Property
	Private _Total_VitD_Req As Single

	Public ReadOnly Property Total_VitE_Req() As Single
		Get
			Return _Total_VitE_Req
		End Get
	End Property
	''' <summary>
	''' VitE ends the total group. Seventeen totals, matching the 17 members of each group above.
	''' </summary>
	Private _Total_VitE_Req As Single

	'Mineral Balances
	Public ReadOnly Property Ca_Balance() As Single
		Get
			' Balance names drop the _Req suffix (Ca_Balance). The member of C read in New has the
			' same spelling.
			Return _Ca_Balance
		End Get
	End Property
	''' <summary>
	''' Like the other balance fields, this one is not checked against the total above. It holds
	''' whatever C.Ca_Balance held when New ran.
	''' </summary>
	Private _Ca_Balance As Single

	Public ReadOnly Property P_Balance() As Single
		Get
			Return _P_Balance
		End Get
	End Property
	Private _P_Balance As Single

	Public ReadOnly Property Mg_Balance() As Single
		Get
			Return _Mg_Balance
		End Get
	End Property
	Private _Mg_Balance As Single

	Public ReadOnly Property K_Balance() As Single
		Get
			Return _K_Balance
		End Get
	End Property
	Private _K_Balance As Single

	Public ReadOnly Property S_Balance() As Single
		Get
			Return _S_Balance
		End Get
	End Property
	Private _S_Balance As Single

	Public ReadOnly Property Na_Balance() As Single
		Get
			Return _Na_Balance
		End Get
	End Property
	Private _Na_Balance As Single

	Public ReadOnly Property Cl_Balance() As Single
		Get
			Return _Cl_Balance
		End Get
	End Property
	Private _Cl_Balance As Single

	Public ReadOnly Property Fe_Balance() As Single
		Get
			Return _Fe_Balance
		End Get
	End Property
	Private _Fe_Balance As Single

	Public ReadOnly Property Zn_Balance() As Single
		Get
			Return _Zn_Balance
		End Get
	End Property
	Private _Zn_Balance As Single

	Public ReadOnly Property Cu_Balance() As Single
		Get
			Return _Cu_Balance
		End Get
	End Property
	Private _Cu_Balance As Single

	Public ReadOnly Property Mn_Balance() As Single
		Get
			Return _Mn_Balance
		End Get
	End Property
	Private _Mn_Balance As Single

	Public ReadOnly Property Se_Balance() As Single
		Get
			Return _Se_Balance
		End Get
	End Property
	Private _Se_Balance As Single

	Public ReadOnly Property Co_Balance() As Single
		Get
			Return _Co_Balance
		End Get
	End Property
	Private _Co_Balance As Single

	Public ReadOnly Property I_Balance() As Single
		Get
			Return _I_Balance
		End Get
	End Property
	Private _I_Balance As Single

	Public ReadOnly Property VitA_Balance() As Single
		Get
			Return _VitA_Balance
		End Get
	End Property
	Private _VitA_Balance As Single

	Public ReadOnly Property VitD_Balance() As Single
		Get
			Return _VitD_Balance
		End Get
	End Property
	Private _VitD_Balance As Single

	Public ReadOnly Property VitE_Balance() As Single
		Get
			Return _VitE_Balance
		End Get
	End Property
	''' <summary>
	''' Last of the seven 17-member groups. Together they give 119 of the 138 values, and the two
	''' DCAD values and 17 per_ values make up the rest.
	''' </summary>
	Private _VitE_Balance As Single

	'Other requirements
	Public ReadOnly Property DCAD1() As Single
		Get
			' DCAD1 and DCAD2 stand outside the nutrient pattern. They are the only two values
			' here with no per-nutrient counterpart.
			Return _DCAD1
		End Get
	End Property
	''' <summary>
	''' Holds C.DCAD1 as it was when New ran. There is no setter, so reports cannot change it.
	''' </summary>
	Private _DCAD1 As Single

	Public ReadOnly Property DCAD2() As Single
		Get
			Return _DCAD2
		End Get
	End Property
	''' <summary>
	''' Filled once in New from C.DCAD2, right after DCAD1. Since neither is computed from the
	''' other, their relation is whatever C gives.
	''' </summary>
	Private _DCAD2 As Single

	''' <summary>
	''' The per_ prefix is lowercase, but Visual Basic names are not case-sensitive, so per_Ca_Req
	''' and Per_Ca_Req would name the same member.
	''' </summary>
	Public ReadOnly Property per_Ca_Req() As Single
		Get
			Return _per_Ca_Req
		End Get
	End Property
	''' <summary>
	''' Holds C.per_Ca_Req unchanged. The per_ fields follow the same nutrient order as the
	''' other groups.
	''' </summary>
	Private _per_Ca_Req As Single

	Public ReadOnly Property per_P_Req() As Single
		Get
			Return _per_P_Req
		End Get
	End Property
	Private _per_P_Req As Single

	Public ReadOnly Property per_Mg_Req() As Single
		Get
			Return _per_Mg_Req
		End Get
	End Property
	''' <summary>
	''' Like each per_ field, this holds C.per_Mg_Req exactly as read. It is not divided by
	''' Total_Mg_Req or by anything else in this class.
	''' </summary>
	Private _per_Mg_Req As Single

	Public ReadOnly Property per_K_Req() As Single
		Get
			Return _per_K_Req
		End Get
	End Property
	Private _per_K_Req As Single

	Public ReadOnly Property per_S_Req() As Single
		Get
			Return _per_S_Req
		End Get
	End Property
	Private _per_S_Req As Single

	Public ReadOnly Property per_Na_Req() As Single
		Get
			Return _per_Na_Req
		End Get
	End Property
	Private _per_Na_Req As Single

	Public ReadOnly Property per_Cl_Req() As Single
		Get
			Return _per_Cl_Req
		End Get
	End Property
	Private _per_Cl_Req As Single

	Public ReadOnly Property per_Fe_Req() As Single
		Get
			Return _per_Fe_Req
		End Get
	End Property
	Private _per_Fe_Req As Single

	Public ReadOnly Property per_Zn_Req() As Single
		Get
			Return _per_Zn_Req
		End Get
	End Property
	Private _per_Zn_Req As Single

	Public ReadOnly Property per_Cu_Req() As Single
		Get
			Return _per_Cu_Req
		End Get
	End Property
	Private _per_Cu_Req As Single

	Public ReadOnly Property per_Mn_Req() As Single
		Get
			Return _per_Mn_Req
		End Get
	End Property
	Private _per_Mn_Req As Single

	Public ReadOnly Property per_Se_Req() As Single
		Get
			Return _per_Se_Req
		End Get
	End Property
	Private _per_Se_Req As Single

	Public ReadOnly Property per_Co_Req() As Single
		Get
			Return _per_Co_Req
		End Get
	End Property
	Private _per_Co_Req As Single

	Public ReadOnly Property per_I_Req() As Single
		Get
			Return _per_I_Req
		End Get
	End Property
	Private _per_I_Req As Single

	Public ReadOnly Property per_VitA_Req() As Single
		Get
			Return _per_VitA_Req
		End Get
	End Property
	Private _per_VitA_Req As Single

	Public ReadOnly Property per_VitD_Req() As Single
		Get
			Return _per_VitD_Req
		End Get
	End Property
	Private _per_VitD_Req As Single

	Public ReadOnly Property per_VitE_Req() As Single
		Get
			Return _per_VitE_Req
		End Get
	End Property
	''' <summary>
	''' Last of the 138 backing fields. Each has exactly one assignment in New.
	''' </summary>
	Private _per_VitE_Req As Single


	''' <summary>
	''' C must not be Nothing, or the first read of a member throws NullReferenceException and
	''' no object is made. Each field takes the value C holds at this moment. Single is a value
	''' type, so a later recalculation on C does not reach this instance; make a new one after C
	''' changes to get the new figures.
	''' </summary>
	Public Sub New(ByVal C As Cattle_Class_Library.clsCattle)
		'CR MINERAL REQUIREMENTS
		'Mineral Fecal Requirements
		_Ca_Fecal_Req = C.Ca_Fecal_Req
		' No field here depends on another. Each line reads one member of C into one field, so
		' the order of these lines does not change the stored values.
		_P_Fecal_Req = C.P_Fecal_Req
		' If reading any member of C throws, New stops on that line and the exception goes to the
		' caller. The object under construction is never handed back, so no half-filled snapshot
		' results.
		_Mg_Fecal_Req = C.Mg_Fecal_Req
		' Each field is Single, so a stored figure keeps about seven significant digits. A value
		' of 0.123456789 reads back as about 0.1234568.
		_K_Fecal_Req = C.K_Fecal_Req
		_S_Fecal_Req = C.S_Fecal_Req
		_Na_Fecal_Req = C.Na_Fecal_Req
		_Cl_Fecal_Req = C.Cl_Fecal_Req
		_Fe_Fecal_Req = C.Fe_Fecal_Req
		_Zn_Fecal_Req = C.Zn_Fecal_Req
		_Cu_Fecal_Req = C.Cu_Fecal_Req
		_Mn_Fecal_Req = C.Mn_Fecal_Req
		_Se_Fecal_Req = C.Se_Fecal_Req
		_Co_Fecal_Req = C.Co_Fecal_Req
		' Nothing in the language ties a field name to the member of C it reads. A slip such as
		' reading C.I_Misc_Req into _I_Fecal_Req would not be caught by name, so each line must
		' pair matching names.
		_I_Fecal_Req = C.I_Fecal_Req
		' The vitamins A, D and E sit in the same groups as the minerals and keep the same
		' place at the end of every group.
		_VitA_Fecal_Req = C.VitA_Fecal_Req
		_VitD_Fecal_Req = C.VitD_Fecal_Req
		_VitE_Fecal_Req = C.VitE_Fecal_Req

		'Mineral Urine Requirements
		_Ca_Urine_Req = C.Ca_Urine_Req
		' The urine block mirrors the fecal block slot for slot. Keeping the same order makes a
		' missing or doubled line easy to spot when comparing blocks.
		_P_Urine_Req = C.P_Urine_Req
		_Mg_Urine_Req = C.Mg_Urine_Req
		_K_Urine_Req = C.K_Urine_Req
		_S_Urine_Req = C.S_Urine_Req
		_Na_Urine_Req = C.Na_Urine_Req
		_Cl_Urine_Req = C.Cl_Urine_Req
		_Fe_Urine_Req = C.Fe_Urine_Req
		_Zn_Urine_Req = C.Zn_Urine_Req
		_Cu_Urine_Req = C.Cu_Urine_Req
		_Mn_Urine_Req = C.Mn_Urine_Req
		_Se_Urine_Req = C.Se_Urine_Req
		_Co_Urine_Req = C.Co_Urine_Req
		_I_Urine_Req = C.I_Urine_Req
		_VitA_Urine_Req = C.VitA_Urine_Req
		_VitD_Urine_Req = C.VitD_Urine_Req
		' Seventeen urine assignments end here, one per field declared in the urine group above.
		_VitE_Urine_Req = C.VitE_Urine_Req

		'Mineral Miscellaneous Requirements
		_Ca_Misc_Req = C.Ca_Misc_Req
		' Misc values are read directly from C and not computed from the fecal or urine values
		' above, so their order relative to those blocks has no effect.
		_P_Misc_Req = C.P_Misc_Req
		_Mg_Misc_Req = C.Mg_Misc_Req
		_K_Misc_Req = C.K_Misc_Req
		_S_Misc_Req = C.S_Misc_Req
		_Na_Misc_Req = C.Na_Misc_Req
		_Cl_Misc_Req = C.Cl_Misc_Req
		_Fe_Misc_Req = C.Fe_Misc_Req
		_Zn_Misc_Req = C.Zn_Misc_Req
		_Cu_Misc_Req = C.Cu_Misc_Req
		_Mn_Misc_Req = C.Mn_Misc_Req
		_Se_Misc_Req = C.Se_Misc_Req
		_Co_Misc_Req = C.Co_Misc_Req
		_I_Misc_Req = C.I_Misc_Req
		_VitA_Misc_Req = C.VitA_Misc_Req
		_VitD_Misc_Req = C.VitD_Misc_Req
		' End of the misc block. Adding a nutrient needs a line here as well as in each other
		' block, or its misc field stays 0.
		_VitE_Misc_Req = C.VitE_Misc_Req

		'Mineral Sweat Requirements
		_Ca_Sweat_Req = C.Ca_Sweat_Req
		' Sweat values are copied one to one, the same as the blocks above.
		_P_Sweat_Req = C.P_Sweat_Req
		_Mg_Sweat_Req = C.Mg_Sweat_Req
		_K_Sweat_Req = C.K_Sweat_Req
		_S_Sweat_Req = C.S_Sweat_Req
		_Na_Sweat_Req = C.Na_Sweat_Req
		_Cl_Sweat_Req = C.Cl_Sweat_Req
		_Fe_Sweat_Req = C.Fe_Sweat_Req
		_Zn_Sweat_Req = C.Zn_Sweat_Req
		_Cu_Sweat_Req = C.Cu_Sweat_Req
		_Mn_Sweat_Req = C.Mn_Sweat_Req
		_Se_Sweat_Req = C.Se_Sweat_Req
		_Co_Sweat_Req = C.Co_Sweat_Req
		_I_Sweat_Req = C.I_Sweat_Req
		_VitA_Sweat_Req = C.VitA_Sweat_Req
		_VitD_Sweat_Req = C.VitD_Sweat_Req
		' Seventeen sweat assignments end here.
		_VitE_Sweat_Req = C.VitE_Sweat_Req

		'Mineral Maintenance Requirements
		_Ca_Maint_Req = C.Ca_Maint_Req
		' Maintenance values are copied, not built here from the fecal, urine, misc and sweat
		' figures, so a change to those does not alter them.
		_P_Maint_Req = C.P_Maint_Req
		_Mg_Maint_Req = C.Mg_Maint_Req
		_K_Maint_Req = C.K_Maint_Req
		_S_Maint_Req = C.S_Maint_Req
		_Na_Maint_Req = C.Na_Maint_Req
		_Cl_Maint_Req = C.Cl_Maint_Req
		_Fe_Maint_Req = C.Fe_Maint_Req
		_Zn_Maint_Req = C.Zn_Maint_Req
		_Cu_Maint_Req = C.Cu_Maint_Req
		_Mn_Maint_Req = C.Mn_Maint_Req
		_Se_Maint_Req = C.Se_Maint_Req
		_Co_Maint_Req = C.Co_Maint_Req
		_I_Maint_Req = C.I_Maint_Req
		_VitA_Maint_Req = C.VitA_Maint_Req
		_VitD_Maint_Req = C.VitD_Maint_Req
		' Closes the maintenance block. Totals are read next, but none of them depends on the
		' values just stored.
		_VitE_Maint_Req = C.VitE_Maint_Req

		'Mineral Total Requirements
		_Total_Ca_Req = C.Total_Ca_Req
		' Totals are copied as C gives them, not added up from the fecal, urine, misc, sweat
		' and maintenance values above. This class never checks that a total matches its
		' parts.
		_Total_P_Req = C.Total_P_Req
		' Each total line reads the member named Total_X_Req on C, keeping the Total-first naming
		' of the total properties.
		_Total_Mg_Req = C.Total_Mg_Req
		_Total_K_Req = C.Total_K_Req
		_Total_S_Req = C.Total_S_Req
		_Total_Na_Req = C.Total_Na_Req
		_Total_Cl_Req = C.Total_Cl_Req
		_Total_Fe_Req = C.Total_Fe_Req
		_Total_Zn_Req = C.Total_Zn_Req
		_Total_Cu_Req = C.Total_Cu_Req
		_Total_Mn_Req = C.Total_Mn_Req
		_Total_Se_Req = C.Total_Se_Req
		_Total_Co_Req = C.Total_Co_Req
		_Total_I_Req = C.Total_I_Req
		_Total_VitA_Req = C.Total_VitA_Req
		_Total_VitD_Req = C.Total_VitD_Req
		' Seventeen totals end here. The balance block reads members named X_Balance with no _Req
		' suffix.
		_Total_VitE_Req = C.Total_VitE_Req

		'Mineral Balances
		_Ca_Balance = C.Ca_Balance
		' Balances are copied, not worked out here from totals and intake. Their sign and
		' units are whatever C uses.
		_P_Balance = C.P_Balance
		' Each balance comes from its own member of C. A negative value from C stays negative
		' here, since nothing is taken as an absolute value.
		_Mg_Balance = C.Mg_Balance
		_K_Balance = C.K_Balance
		_S_Balance = C.S_Balance
		_Na_Balance = C.Na_Balance
		_Cl_Balance = C.Cl_Balance
		_Fe_Balance = C.Fe_Balance
		_Zn_Balance = C.Zn_Balance
		_Cu_Balance = C.Cu_Balance
		_Mn_Balance = C.Mn_Balance
		_Se_Balance = C.Se_Balance
		_Co_Balance = C.Co_Balance
		_I_Balance = C.I_Balance
		_VitA_Balance = C.VitA_Balance
		_VitD_Balance = C.VitD_Balance
		' Last balance line. After this only the DCAD pair and the per_ values remain.
		_VitE_Balance = C.VitE_Balance

		'Other requirements
		_DCAD1 = C.DCAD1
		' DCAD1 and DCAD2 are two separate values taken from C. Neither is derived here from
		' the Na, K, Cl or S figures in this class.
		_DCAD2 = C.DCAD2
		' Percentages are stored without scaling. If C gives 0.65 or 65, that same number is
		' what reports read.
		_per_Ca_Req = C.per_Ca_Req
		' Each per_ line reads the member of C with the same per_ spelling, stored with no
		' conversion.
		_per_P_Req = C.per_P_Req
		_per_Mg_Req = C.per_Mg_Req
		_per_K_Req = C.per_K_Req
		_per_S_Req = C.per_S_Req
		_per_Na_Req = C.per_Na_Req
		_per_Cl_Req = C.per_Cl_Req
		_per_Fe_Req = C.per_Fe_Req
		_per_Zn_Req = C.per_Zn_Req
		_per_Cu_Req = C.per_Cu_Req
		_per_Mn_Req = C.per_Mn_Req
		_per_Se_Req = C.per_Se_Req
		_per_Co_Req = C.per_Co_Req
		_per_I_Req = C.per_I_Req
		_per_VitA_Req = C.per_VitA_Req
		_per_VitD_Req = C.per_VitD_Req
		' Final assignment. Once New returns, all 138 fields hold the figures C had at that moment
		' and never change afterwards.
		_per_VitE_Req = C.per_VitE_Req
	End Sub

End Class
