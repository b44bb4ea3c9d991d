Imports JALNENEX.Cattle_Class_Library
Imports System.Math

Module mod_Screen_Calls

#Region "Showing Main Screens Opening on Load"

	''' <summary>
	''' Opens the screen picked by My.Settings.Default_Opening_Screen (0 to 6). A screen whose data
	''' is missing falls back to the farm screen, as does any value outside 0 to 6.
	''' </summary>
	Public Sub Show_Default_Opening_Screen()
		
		Select Case My.Settings.Default_Opening_Screen
			Case 0	 'Farm Inputs screen
				Show_Farm_Screen()
				
			Case 1	 'Barns/Lots screen
				If Farm.Locations.Count > 0 Then
					Show_Locations_Screen()
				Else
					Show_Farm_Screen()
				End If
				
			Case 2	 'Cattle Inputs screen
				If Farm.Cattle_Present_On_Farm Then
					Show_Cattle_Screen()
				Else
					Show_Farm_Screen()
				End If
				
			Case 3	 'Farm Feeds screen
				Show_Farm_Feeds_Screen()
				
			Case 4	 'Recipes screen
				If Farm.Cattle_Present_On_Farm Then
					Show_Recipes_Screen()
				Else
					Show_Farm_Screen()
				End If
				
			Case 5	 'Mixes screen
				Show_Mixes_Screen()
				
			Case 6	 'Sheep/Goat Inputs screen
				If SheepGoats Then
					Show_SheepGoats_Screen()
				Else
					' The setting is reset to the farm screen and saved. Later loads then go
					' straight to it while SheepGoats is False.
					My.Settings.Default_Opening_Screen = 0
					My.Settings.Save()
					Show_Farm_Screen()
				End If
				
			Case Else
				Show_Farm_Screen()
				
		End Select
		
		' An existing tree form is raised rather than a second one created.
		If My.Settings.Auto_Open_Tree_on_Farm_Load Then
			If Not IsNothing(FarmTree) Then
				FarmTree.BringToFront()
			Else
				FarmTree = New frmFarmOverview
				FarmTree.MdiParent = MainForm
				FarmTree.Show()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Returns a top-left corner that keeps a window of ScreenSize inside the MDI client area. If
	''' no MdiClient is found, the main form's outer size is used. Example: area 1200 x 800, window
	''' 600 x 400 at (900, 500) gives (600, 400). A window larger than the area is pinned to 0, so
	''' its left or top edge stays visible.
	''' </summary>
	Public Function Acceptable_Location(ByVal ScreenSize As System.Drawing.Size, ByVal curLocation As Point) As Point
		
		Dim theX As Int32 = curLocation.X
		Dim theY As Int32 = curLocation.Y
		
		Dim MainFormWidth As Int32 = MainForm.Width
		Dim MainFormHeight As Int32 = MainForm.Height
		
		Dim MDIArea As MdiClient = Nothing
		For r As Int32 = 0 To MainForm.Controls.Count - 1
			Try
				' CType throws for any control that is not an MdiClient. The Catch skips that
				' control and the loop moves on, so the first MdiClient found supplies the area.
				MDIArea = CType(MainForm.Controls(r), MdiClient)
				If Not MDIArea Is Nothing Then
					MainFormWidth = MDIArea.ClientRectangle.Width
					MainFormHeight = MDIArea.ClientRectangle.Height
					Exit For
				End If
			Catch ex As Exception
				MDIArea = Nothing
			End Try
		Next
		
		'First, do the horizontal adjustment
		If curLocation.X + ScreenSize.Width > MainFormWidth Then
			theX = MainFormWidth - ScreenSize.Width
		End If
		' This runs after the right-edge adjustment, so when the window is wider than the area,
		' the left edge wins over the right.
		If theX < 0 Then
			theX = 0
		End If
		
		'Then, do the vertical adjustment
		If curLocation.Y + ScreenSize.Height > MainFormHeight Then
			theY = MainFormHeight - ScreenSize.Height
		End If
		If theY < 0 Then
			theY = 0
		End If
		
		Return New Point(theX, theY)
		
	End Function

#End Region

	
#Region " Farm Level Screens "
	
#Region " Farm Screen "
	
	Public Sub Show_Farm_Screen()

		'If the screen hasn't yet been defined, create it and size it as default, then center it
		If IsNothing(Farm_Screen) Then
			
			Farm_Screen = New frmFarm
			Farm_Screen.MdiParent = MainForm
			Farm_Screen.Show()
			Farm_Screen.Size = My.Settings.Farm_Screen_Size
			Farm_Screen.Location = Acceptable_Location(Farm_Screen.Size, My.Settings.Farm_Screen_Location)
			Farm_Screen.WindowState = FormWindowState.Normal
			
		Else
			
			'If this screen is already created, but minimized, take it off of minimized
			If Farm_Screen.WindowState = FormWindowState.Minimized Then
				Farm_Screen.WindowState = FormWindowState.Normal
			End If
			' An existing screen is re-checked on every call. A window left partly outside after
			' the main window shrank is moved back in.
			Farm_Screen.Location = Acceptable_Location(Farm_Screen.Size, Farm_Screen.Location)
			
		End If
		
		' If either dimension exceeds the bound, both are replaced by it and the window moves to
		' the origin. For example, a bound of 1000 x 700 turns a 1200 x 500 window into 1000 x
		' 700.
		Dim MaxBoundSize As Size = MaxSize()
		With Farm_Screen
			If .Width > MaxBoundSize.Width Or .Height > MaxBoundSize.Height Then
				.Location = New Point(0, 0)
				.Size = MaxBoundSize
			End If
		End With
		
		'Bring it to the front once it is set up completely
		Farm_Screen.BringToFront()

		Set_Up_Windows_Menu_Items()
	End Sub
	
#End Region
	
#Region " Locations (Barns/Lots) Screen "
	
	Public Sub Show_Locations_Screen()

		'If the screen hasn't yet been defined, create it and size it as default, then center it
		If IsNothing(Locations_Screen) Then
			
			Locations_Screen = New frmLocations
			Locations_Screen.MdiParent = MainForm
			Locations_Screen.Show()
			Locations_Screen.Size = My.Settings.Locations_Screen_Size
			Locations_Screen.Location = Acceptable_Location(Locations_Screen.Size, My.Settings.Locations_Screen_Location)
			Locations_Screen.WindowState = FormWindowState.Normal
			
		Else
			
			'If this screen is already created, but minimized, take it off of minimized
			If Locations_Screen.WindowState = FormWindowState.Minimized Then
				Locations_Screen.WindowState = FormWindowState.Normal
			End If
			Locations_Screen.Location = Acceptable_Location(Locations_Screen.Size, Locations_Screen.Location)
			
		End If
		
		Dim MaxBoundSize As Size = MaxSize()
		With Locations_Screen
			If .Width > MaxBoundSize.Width Or .Height > MaxBoundSize.Height Then
				.Location = New Point(0, 0)
				.Size = MaxBoundSize
			End If
		End With
		
		'Bring it to the front once it is set up completely
		Locations_Screen.BringToFront()

		Set_Up_Windows_Menu_Items()
	End Sub
	
	''' <summary>
	''' The window state is set to Normal on every call. An existing instance is not moved or
	''' size-checked.
	''' </summary>
	Public Sub Show_Water_Sources_Screen()
		
		'If the screen hasn't yet been defined, create it and size it as default, then center it
		If IsNothing(Water_Sources_Screen) Then
			
			Water_Sources_Screen = New frmWaterSources
			Water_Sources_Screen.MdiParent = MainForm
			Water_Sources_Screen.Show()
			Water_Sources_Screen.Size = My.Settings.Water_Sources_Screen_Size
			Water_Sources_Screen.Location = Acceptable_Location(Water_Sources_Screen.Size, My.Settings.Water_Sources_Screen_Location)
			
		End If
		
		Water_Sources_Screen.WindowState = FormWindowState.Normal
		Water_Sources_Screen.BringToFront()
		
	End Sub
	
#End Region
	
#Region " Cattle Screen "
	
	''' <summary>
	''' Opens only if at least one location's AnimalType is exactly one of these six texts.
	''' Otherwise the user is asked to go to the barns/lots screen, with wording that depends on
	''' whether any location exists. The window menu is refreshed on both paths.
	''' </summary>
	Public Sub Show_Cattle_Screen()
		
		'Do not allow cattle inputs to be loaded without any cattle
		Dim AtLeastOneCattle As Boolean = False
		
		For Each lc As Loc In Farm.Locations
			Select Case lc.AnimalType
				Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing"
					AtLeastOneCattle = True
					Exit For
			End Select
		Next
		
		If Farm.Locations.Count > 0 And AtLeastOneCattle Then
			
			'If the screen hasn't yet been defined, create it and size it as default, then center it
			If IsNothing(Cattle_Screen) Then
				
				Cattle_Screen = New frmCattleInputs
				Cattle_Screen.MdiParent = MainForm
				Cattle_Screen.Show()
				Cattle_Screen.Size = My.Settings.Cattle_Screen_Size
				Cattle_Screen.Location = Acceptable_Location(Cattle_Screen.Size, My.Settings.Cattle_Screen_Location)
				Cattle_Screen.WindowState = FormWindowState.Normal
				
			Else
				
				'If this screen is already created, but minimized, take it off of minimized
				If Cattle_Screen.WindowState = FormWindowState.Minimized Then
					Cattle_Screen.WindowState = FormWindowState.Normal
				End If
				Cattle_Screen.Location = Acceptable_Location(Cattle_Screen.Size, Cattle_Screen.Location)
				
			End If
			
			Dim MaxBoundSize As Size = MaxSize()
			With Cattle_Screen
				If .Width > MaxBoundSize.Width Or .Height > MaxBoundSize.Height Then
					.Location = New Point(0, 0)
					.Size = MaxBoundSize
				End If
			End With
			
			'Bring it to the front once it is set up completely
			Cattle_Screen.BringToFront()
			
		Else
			
			If Farm.Locations.Count > 0 Then
				If MsgBox(RM.GetString("Cattle Inputs cannot be loaded without any barns/lots defined for their animal type") & vbNewLine & vbNewLine & RM.GetString("Would you like to go to the Barns/Lots screen now?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, RM.GetString("No Barns/Lots Defined")) = MsgBoxResult.Yes Then
					Show_Locations_Screen()
				End If
			Else
				If MsgBox(RM.GetString("Cattle Inputs cannot be loaded without any barns/lots defined.") & vbNewLine & vbNewLine & RM.GetString("Would you like to go to the Barns/Lots screen now?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, RM.GetString("No Barns/Lots Defined")) = MsgBoxResult.Yes Then
					Show_Locations_Screen()
				End If
			End If
			
		End If

		Set_Up_Windows_Menu_Items()
	End Sub
	
	''' <summary>
	''' The dialog is modal, and the reference is cleared afterward so each call builds a fresh
	''' form.
	''' </summary>
	Public Sub Show_Cattle_Notes_Screen(Optional ByVal cattle As Boolean = True)
		Cattle_Notes_Screen = New frmCattleNotes(cattle)
		Cattle_Notes_Screen.ShowDialog()
		Cattle_Notes_Screen = Nothing
	End Sub

#End Region
	
#Region " Sheep/Goat Inputs "
	
	''' <summary>
	''' Same rule as the cattle screen, using the six sheep and goat animal types.
	''' </summary>
	Public Sub Show_SheepGoats_Screen()
		
		'Do not allow Sheep/Goat inputs to be loaded without any Sheep/Goats
		Dim AtLeastOneSheepGoat As Boolean = False
		
		For Each lc As Loc In Farm.Locations
			Select Case lc.AnimalType
				Case "Lactating Sheep", "Dry Sheep", "Growing Sheep", "Lactating Goat", "Dry Goat", "Growing Goat"
					AtLeastOneSheepGoat = True
					Exit For
			End Select
		Next
		
		If Farm.Locations.Count > 0 And AtLeastOneSheepGoat Then
			
			'If the screen hasn't yet been defined, create it and size it as default, then center it
			If IsNothing(SheepGoats_Screen) Then
				
				SheepGoats_Screen = New frmSheepGoats
				SheepGoats_Screen.MdiParent = MainForm
				SheepGoats_Screen.Show()
				SheepGoats_Screen.Size = My.Settings.SheepGoats_Screen_Size
				SheepGoats_Screen.Location = Acceptable_Location(SheepGoats_Screen.Size, My.Settings.SheepGoats_Screen_Location)
				SheepGoats_Screen.WindowState = FormWindowState.Normal
				
			Else
				
				'If this screen is already created, but minimized, take it off of minimized
				If SheepGoats_Screen.WindowState = FormWindowState.Minimized Then
					SheepGoats_Screen.WindowState = FormWindowState.Normal
				End If
				SheepGoats_Screen.Location = Acceptable_Location(SheepGoats_Screen.Size, SheepGoats_Screen.Location)
				
			End If
			
			Dim MaxBoundSize As Size = MaxSize()
			With SheepGoats_Screen
				If .Width > MaxBoundSize.Width Or .Height > MaxBoundSize.Height Then
					.Location = New Point(0, 0)
					.Size = MaxBoundSize
				End If
			End With
			
			'Bring it to the front once it is set up completely
			SheepGoats_Screen.BringToFront()
			
		Else
			
			If Farm.Locations.Count > 0 Then
				If MsgBox(RM.GetString("Sheep/Goat Inputs cannot be loaded without any barns/lots defined for their animal type") & vbNewLine & vbNewLine & RM.GetString("Would you like to go to the Barns/Lots screen now?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, RM.GetString("No Barns/Lots Defined")) = MsgBoxResult.Yes Then
					Show_Locations_Screen()
				End If
			Else
				If MsgBox(RM.GetString("Sheep/Goat Inputs cannot be loaded without any barns/lots defined.") & vbNewLine & vbNewLine & RM.GetString("Would you like to go to the Barns/Lots screen now?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, RM.GetString("No Barns/Lots Defined")) = MsgBoxResult.Yes Then
					Show_Locations_Screen()
				End If
			End If
			
		End If

		Set_Up_Windows_Menu_Items()
		
	End Sub
	
#End Region
	
#Region " Farm Feeds Screen "
	
	''' <summary>
	''' Size, location and the saved window state are applied before Show. Format_Screen runs after
	''' the form is visible.
	''' </summary>
	Public Sub Show_Farm_Feeds_Screen()
		
		'If the screen hasn't yet been defined, create it and size it as default, then center it
		If IsNothing(Farm_Feeds_Screen) Then
			
			Farm_Feeds_Screen = New frmFarmFeeds
			Farm_Feeds_Screen.MdiParent = MainForm
			Farm_Feeds_Screen.Size = My.Settings.FarmFeeds_Screen_Size
			Farm_Feeds_Screen.Location = Acceptable_Location(Farm_Feeds_Screen.Size, My.Settings.FarmFeeds_Screen_Location)
			Farm_Feeds_Screen.WindowState = My.Settings.FarmFeeds_Screen_Window_State
			Farm_Feeds_Screen.Show()
			Farm_Feeds_Screen.Format_Screen()
			
		Else
			
			'If this screen is already created, but minimized, take it off of minimized
			If Farm_Feeds_Screen.WindowState = FormWindowState.Minimized Then
				Farm_Feeds_Screen.WindowState = FormWindowState.Normal
			End If
			Farm_Feeds_Screen.Location = Acceptable_Location(Farm_Feeds_Screen.Size, Farm_Feeds_Screen.Location)
			
		End If
		
		Dim MaxBoundSize As Size = MaxSize()
		With Farm_Feeds_Screen
			If .Width > MaxBoundSize.Width Or .Height > MaxBoundSize.Height Then
				.Location = New Point(0, 0)
				.Size = MaxBoundSize
			End If
		End With
		
		'Bring it to the front once it is set up completely
		Farm_Feeds_Screen.BringToFront()

	End Sub
	
	''' <summary>
	''' An existing instance is only restored from minimized; its location is not re-checked.
	''' </summary>
	Public Sub Show_Feedbank_Manager_Screen()

		'If the screen hasn't yet been defined, create it and size it as default, then center it
		If IsNothing(Feedbank_Manager_Screen) Then
			
			Feedbank_Manager_Screen = New frmFeedbankManager
			Feedbank_Manager_Screen.MdiParent = MainForm
			Feedbank_Manager_Screen.Show()
			Feedbank_Manager_Screen.Size = My.Settings.FeedbankMgr_Screen_Size
			Feedbank_Manager_Screen.Location = Acceptable_Location(Feedbank_Manager_Screen.Size, My.Settings.FeedbankMgr_Screen_Location)
			Feedbank_Manager_Screen.WindowState = My.Settings.FeedbankMgr_Screen_Window_State

		Else
			
			'If this screen is already created, but minimized, take it off of minimized
			If Feedbank_Manager_Screen.WindowState = FormWindowState.Minimized Then
				Feedbank_Manager_Screen.WindowState = FormWindowState.Normal
			End If
			
		End If
		
		Dim MaxBoundSize As Size = MaxSize()
		With Feedbank_Manager_Screen
			If .Width > MaxBoundSize.Width Or .Height > MaxBoundSize.Height Then
				.Location = New Point(0, 0)
				.Size = MaxBoundSize
			End If
		End With
		
		'Bring it to the front once it is set up completely
		Feedbank_Manager_Screen.BringToFront()

	End Sub
	
#End Region
	
#Region " Mixes Screen "
	
	''' <summary>
	''' Which form is used depends on Mixes_Screen_New_Version. Both variants read and place from
	''' the Composites_Screen size and location settings.
	''' </summary>
	Public Sub Show_Mixes_Screen(Optional ByVal CompID As String="")
		If My.Settings.Mixes_Screen_New_Version Then
			
			'If the screen hasn't yet been defined, create it and size it as default, then center it
			If IsNothing(Mixes_Screen) Then
				
				Mixes_Screen = New frmMixes(0)
				Mixes_Screen.MdiParent = MainForm
				Mixes_Screen.Show()
				' A saved width of 0 means no stored size. The default is 75% of the main client
				' width, with height 62.5% of that width. For example, 1600 gives 1200 x 750.
				If My.Settings.Composites_Screen_Size.Width = 0 Then
					Mixes_Screen.Width = 0.75 * MainForm.ClientSize.Width
					Mixes_Screen.Height = 0.625 * Mixes_Screen.Width
				Else
					Mixes_Screen.Size = My.Settings.Composites_Screen_Size
				End If
				Mixes_Screen.Location = Acceptable_Location(Mixes_Screen.Size, My.Settings.Composites_Screen_Location)
				Mixes_Screen.WindowState = FormWindowState.Normal
				
			Else
				
				'If this screen is already created, but minimized, take it off of minimized
				If Mixes_Screen.WindowState = FormWindowState.Minimized Then
					Mixes_Screen.WindowState = FormWindowState.Normal
				End If
				Mixes_Screen.Location = Acceptable_Location(Mixes_Screen.Size, Mixes_Screen.Location)
				
			End If
			
			'Make sure screen isn't too big
			Dim MaxBoundSize As Size = MaxSize()
			With Mixes_Screen
				If .Width > MaxBoundSize.Width Or .Height > MaxBoundSize.Height Then
					.Location = New Point(0, 0)
					.Size = MaxBoundSize
				End If
			End With
			
			'Bring it to the front once it is set up completely
			Mixes_Screen.BringToFront()
			
			'Are we supposed to open up a specific Mix?
			If CompID <> "" Then
				' The specific mix is loaded only after the screen is placed and raised.
				Mixes_Screen.SetUp(CompID, False)
			End If

			Set_Up_Windows_Menu_Items()
			
		Else
			'This is the old Mixes screen
			If Farm.Feeds.Count = 0 Then
				MsgBox("There are currently no feeds defined for this farm." & "  " & "Please add some feeds to the farm, then try again.", MsgBoxStyle.Information, "No Farm Feeds Present")
			Else
				
				'If the screen hasn't yet been defined, create it and size it as default, then center it
				If IsNothing(Composites_Screen) Then
					
					Composites_Screen = New frmComposites
					Composites_Screen.MdiParent = MainForm
					If My.Settings.Composites_Screen_Size.Width = 0 Then
						Composites_Screen.Width = 0.75 * MainForm.ClientSize.Width
						Composites_Screen.Height = 0.625 * Composites_Screen.Width
					Else
						Composites_Screen.Size = My.Settings.Composites_Screen_Size
					End If
					Composites_Screen.Location = Acceptable_Location(Composites_Screen.Size, My.Settings.Composites_Screen_Location)
					Composites_Screen.WindowState = FormWindowState.Normal
					Composites_Screen.Show()
					
				Else
					
					'If this screen is already created, but minimized, take it off of minimized
					If Composites_Screen.WindowState = FormWindowState.Minimized Then
						Composites_Screen.WindowState = FormWindowState.Normal
					End If
					Composites_Screen.Location = Acceptable_Location(Composites_Screen.Size, Composites_Screen.Location)
					
				End If
				
				Dim MaxBoundSize As Size = MaxSize()
				With Composites_Screen
					If .Width > MaxBoundSize.Width Or .Height > MaxBoundSize.Height Then
						.Location = New Point(0, 0)
						.Size = MaxBoundSize
					End If
				End With
				
				'Bring it to the front once it is set up completely
				Composites_Screen.BringToFront()
				
				'Are we supposed to open up a specific Mix?
				If CompID <> "" Then
					Composites_Screen.SetUp(CompID)
				End If
				
				Set_Up_Windows_Menu_Items()
			End If
			
		End If
	End Sub

	
#End Region
	
#Region " Recipe Screens "
	
	''' <summary>
	''' Refuses to open without cattle groups. The open recipe screens are counted across all of the
	''' application's forms. The status progress started here is ended at the bottom on every path
	''' past the first check.
	''' </summary>
	Public Sub Show_Recipes_Screen(Optional ByVal RecipeScreenID As String="", Optional ByVal LName As String="", Optional ByVal CName As String="")
		
		'First check to see if any compomemts (cattle groups) are present or not.
		'If not present, no sense in opening up recipe screens!
		If Not Farm.Cattle_Present_On_Farm Then
			MsgBox(RM.GetString("Recipes cannot be loaded without any Cattle Groups defined.") & vbNewLine & vbNewLine & RM.GetString("Please create one or more groups and try again."), MsgBoxStyle.Information, RM.GetString("No Cattle Groups Defined"))
			Exit Sub
		End If
		
		'Are there currently any recipe screens open?
		Dim NumRcpScreensOpen As Int32 = 0
		For Each X As Form In System.Windows.Forms.Application.OpenForms
			If TypeOf X Is frmRecipes Then
				NumRcpScreensOpen += 1
			End If
		Next
		
		Status_Start_Progress("Setting Up Recipe Screen", 100)
		
		' In single-screen mode, the first open recipe screen is reused. SetUp runs only when both
		' names are given.
		If Not My.Settings.Multiple_Recipe_Screens Then
			
			'Only one screen should be open at any given time.  If there is currently no recipe screen(s) 
			'open, open up one (only), If there is already one open, then bring it to the front.
			If NumRcpScreensOpen = 0 Then

				Open_New_Recipes_Screen(LName, CName)

			Else

				For Each F As Form In System.Windows.Forms.Application.OpenForms
					If TypeOf F Is frmRecipes Then
						Dim frmR As frmRecipes = F
						frmR.WindowState = FormWindowState.Normal
						frmR.Location = Acceptable_Location(frmR.Size, frmR.Location)
						Dim MaxBoundSize As Size = MaxSize()
						With frmR
							If .Width > MaxBoundSize.Width Or .Height > MaxBoundSize.Height Then
								.Location = New Point(0, 0)
								.Size = MaxBoundSize
							End If
						End With
						frmR.Show()
						frmR.BringToFront()
						
						'Still need to do the set up of Animal/Cattle combination
						If LName <> "" And CName <> "" Then
							frmR.SetUp(LName, CName)
						End If
						
						Exit For
					End If
				Next
				
			End If
			
		Else
			
			'Multiple recipe screens are allowed to be open at once.  So...
			
			'Are we supposed to open (bring to front) a specific Recipe Screen due to a passed in Recipe_Screen_ID?
			If RecipeScreenID = "" Then 'this is the norm unless we're switching recipe screens
				
				'If a recipe screen is already open for the passed in location/cattle combination, then bring that screen to the front.
				
				Dim Screen_Already_Open_due_to_Being_Viewed As Boolean = False
				' In multiple-screen mode, a screen is reused only if its LocationName and
				' CattleName both match. With either name empty, no search is made and a new
				' screen always opens.
				If LName <> "" And CName <> "" Then
					For Each F As Form In System.Windows.Forms.Application.OpenForms
						If TypeOf F Is frmRecipes Then
							Dim frmR As frmRecipes = F
							If frmR.LocationName = LName And frmR.CattleName = CName Then
								frmR.WindowState = FormWindowState.Normal
								frmR.Location = Acceptable_Location(frmR.Size, frmR.Location)
								Dim MaxBoundSize As Size = MaxSize()
								With frmR
									If .Width > MaxBoundSize.Width Or .Height > MaxBoundSize.Height Then
										.Location = New Point(0, 0)
										.Size = MaxBoundSize
									End If
								End With
								frmR.Show()
								frmR.BringToFront()
								Screen_Already_Open_due_to_Being_Viewed = True
								Exit For
							End If
						End If
					Next
				End If
				
				If Not Screen_Already_Open_due_to_Being_Viewed Then
					
					'No recipe screen was open for the passed in location/cattle combination, so open up
					'a new recipes screen to view it.
					Open_New_Recipes_Screen(LName, CName)
					
				End If
				
			Else
				
				'We have passed in a specific Recipe_Screen_ID to open, meaning that we are attempting to switch to
				'that recipe screen, if it is open.
				For Each F As Form In System.Windows.Forms.Application.OpenForms
					If TypeOf F Is frmRecipes Then
						Dim frmR As frmRecipes = F
						If frmR.ID = RecipeScreenID Then
							frmR.WindowState = FormWindowState.Normal
							frmR.Location = Acceptable_Location(frmR.Size, frmR.Location)
							frmR.Show()
							frmR.BringToFront()
							Exit For
						End If
					End If
				Next
				
			End If
			
			'END OF MULTIPLE RECIPE SCREENS ALLOWED
		End If
		
		Status_End_Progress("")

		Set_Up_Windows_Menu_Items()
	End Sub
	
	''' <summary>
	''' The first Catch runs Log_Message as an exception filter, before any unwinding. If it returns
	''' True the exception is swallowed there with no message; if it returns False, the second Catch
	''' shows the message box. The stack trace is added to the message only when
	''' Is_JALNENEX_User_ID() returns True.
	''' </summary>
	Public Sub Open_New_Recipes_Screen(Optional ByVal LName As String="", Optional ByVal CName As String="")
		'Open up the recipe screen
		Dim Recipe As frmRecipes
		Try
			Recipe = New frmRecipes(LName, CName)
		Catch ex As Exception When Log_Message(ex)
		Catch ex As Exception
			Dim ex_Message As String = ex.Message
			If Is_JALNENEX_User_ID() Then ex_Message &= ex.StackTrace
			MsgBox(ex_Message, MsgBoxStyle.Critical, "Program Exception")
		End Try
		If Recipe Is Nothing Then Exit Sub
		Recipe.SuspendLayout()

		'Ensure that it is not opened larger than it should be, based on the current screen it is being displayed on
		Dim MaxBoundSize As Size = New Size(MaxSize)
		' The minimum size is 90% of the bound, capped at 1000 x 800. For example, a bound of 1280
		' x 720 gives Min(800, 648) = 648 high and Min(1000, 1152) = 1000 wide. The Double results
		' are rounded when stored in Int32.
		Dim iRecipeHeight As Int32 = Min(800, 0.9 * MaxBoundSize.Height)
		Dim iRecipeWidth As Int32 = Min(1000, 0.9 * MaxBoundSize.Width)
		
		' MinimumSize is set before Size below, so a saved size smaller than this minimum is
		' raised to it by the form.
		Recipe.MinimumSize = New Size(iRecipeWidth, iRecipeHeight)
		
		Recipe.WindowState = FormWindowState.Normal
		Recipe.MdiParent = MainForm
		Recipe.fpOutputs.ActiveSheetIndex = My.Settings.RecipesOutputTabSelected
		Recipe.tabGroup.SelectTab(0)
		Recipe.Visible = True
		' A saved height of 0 means no size has been stored yet. The new screen then fills the
		' whole bound from the origin.
		If My.Settings.Recipes_Screen_Size.Height = 0 Then
			Recipe.Size = MaxBoundSize
			Recipe.Location = New Point(0, 0)
		Else
			Recipe.Size = My.Settings.Recipes_Screen_Size
			Recipe.Location = Acceptable_Location(Recipe.Size, My.Settings.Recipes_Screen_Location)
		End If
		
		' The bound is taken again now that the form has its MDI parent and is visible. Any size
		' larger than it is replaced by it.
		MaxBoundSize = MaxSize()
		With Recipe
			If .Width > MaxBoundSize.Width Or .Height > MaxBoundSize.Height Then
				.Location = New Point(0, 0)
				.Size = MaxBoundSize
			End If
		End With
		
		Recipe.BringToFront()
		Recipe.ResumeLayout(True)

		MainForm.Set_Up_Recipes_Menu_and_Button()
		
		'Turn On the Screen or diable forms if there are no recipes at all
		Recipe.Check_For_No_Recipes()
		
		' The SplitterDistance setter throws when the saved value does not fit the current
		' splitter. The Catch formats the screen instead, so on that path Format_Screen runs
		' twice.
		Try
			Recipe.splRation.SplitterDistance = My.Settings.Recipes_Screen_Splitter_Distance
		Catch ex As Exception
			Recipe.Format_Screen()
		End Try
		
		Recipe.Format_Screen()
		
	End Sub
	
	''' <summary>
	''' Lists the recipe text shown on every other recipe screen. Blank or whitespace-only text is
	''' skipped; the text is added untrimmed, and two screens showing the same recipe give two
	''' entries.
	''' </summary>
	Public Function Get_Recipes_Being_Viewed(ByVal Recipe_Screen_ID As String) As List(Of String)
		'Get the recipes being viewed on all of the other open recipe screens
		Dim RecipesViewed As New List(Of String)
		For Each F As Form In System.Windows.Forms.Application.OpenForms
			If TypeOf F Is frmRecipes Then
				Dim frmR As frmRecipes = F
				If frmR.Recipe_Screen_ID <> Recipe_Screen_ID AndAlso Trim(frmR.cboRecipe.Text) <> "" Then
					RecipesViewed.Add(frmR.cboRecipe.Text)
				End If
			End If
		Next
		Return RecipesViewed
	End Function

#End Region

#Region " Feed Comparison/Import Screens "
	
	Public Sub Show_Import_Feeds_Screen()
		
		MainForm.MenuBar.Enabled = False
		MainForm.Toolbar.Enabled = False
		
		If IsNothing(Import_Feeds_Screen) Then
			Import_Feeds_Screen = New frmImportFeeds
			Import_Feeds_Screen.ShowDialog()
		Else
			If Import_Feeds_Screen.WindowState = FormWindowState.Minimized Then
				Import_Feeds_Screen.ShowDialog()
				Import_Feeds_Screen.WindowState = FormWindowState.Normal
			End If
		End If
		
		Import_Feeds_Screen.BringToFront()
		Import_Feeds_Screen = Nothing
		
	End Sub
	
	''' <summary>
	''' Recipe screens are closed first, with Cancel_Screen_Closings reset to False beforehand. The
	''' other screens close and the import dialog opens only if the flag is still False afterwards.
	''' MdiChildren returns a fresh array, so closing forms inside the loop does not disturb it. A
	''' failed Close is ignored so the rest still close.
	''' </summary>
	Public Sub Import_CPM_Files()
		If IsNothing(Farm) Then
			MsgBox(RM.GetString("CPM session files must be imported into an existing farm.") & "  " & RM.GetString("Please open an existing farm, or create a new one, and try again."), MsgBoxStyle.Information, RM.GetString("Cannot Import CPM Session File"))
		Else
			'Close all open screens
			Cancel_Screen_Closings = False
			For Each iForm As Form In MainForm.MdiChildren
				If TypeOf iForm Is frmRecipes Then
					Try
						iForm.Close()
					Catch iEx As Exception
					End Try
				End If
			Next
			If Not Cancel_Screen_Closings Then
				For Each iForm As Form In MainForm.MdiChildren
					Try
						iForm.Close()
					Catch iEx As Exception
					End Try
				Next
				Dim ImportCPMFileForm As New frmImportCPMFile
				ImportCPMFileForm.ShowDialog()
			End If
		End If
	End Sub
	
	''' <summary>
	''' Requires at least one farm feed. A new tool uses the same 75% by 62.5% default as the mixes
	''' screen when no size is saved.
	''' </summary>
	Public Sub Show_Feed_Comparison_Tool()
		
		If Farm.Feeds.Count = 0 Then
			MsgBox("There are currently no feeds defined for this farm." & "  " & "Please add some feeds to the farm, then try again.", MsgBoxStyle.Information, "No Farm Feeds Present")
		Else
			
			'If the screen hasn't yet been defined, create it and size it as default, then center it
			If IsNothing(Feed_CT) Then
				
				Feed_CT = New frmFeedComparisonTool
				Feed_CT.MdiParent = MainForm
				Feed_CT.Show()
				Feed_CT.BringToFront()
				
				If My.Settings.Feed_CT_Size.Width = 0 Then
					Feed_CT.Width = 0.75 * MainForm.ClientSize.Width
					Feed_CT.Height = 0.625 * Feed_CT.Width
				Else
					Feed_CT.Size = My.Settings.Feed_CT_Size
				End If
				Feed_CT.Location = Acceptable_Location(Feed_CT.Size, My.Settings.Feed_CT_Location)
				
			Else
				
				'If this screen is already created, but minimized, take it off of minimized
				If Feed_CT.WindowState = FormWindowState.Minimized Then
					Feed_CT.WindowState = FormWindowState.Normal
				End If
				
			End If
			
			Dim MaxBoundSize As Size = MaxSize()
			With Feed_CT
				If .Width > MaxBoundSize.Width Or .Height > MaxBoundSize.Height Then
					.Location = New Point(0, 0)
					.Size = MaxBoundSize
				End If
			End With
			
			'Bring it to the front once it is set up completely
			Feed_CT.BringToFront()
			
		End If
		
	End Sub

#End Region

#Region " Current Feedstuffs Screen "
	
	''' <summary>
	''' Refuses to open when no captured outputs exist for any group. An existing instance is only
	''' restored, not moved.
	''' </summary>
	Public Sub Show_Captured_Data_Reports_Screen()
		
		'If the screen hasn't yet been defined, create it and size it as default, then center it
		'OR....if there are no outputs present for ANY GROUP on this farm, then do NOT open this screen!
		If Not Outputs_DB_Has_Rows Then
			MsgBox(RM.GetString("There are currently no captured outputs for any groups on this farm."), MsgBoxStyle.Information, RM.GetString("No Captured Outputs Present"))
			Exit Sub
		End If
		
		If IsNothing(Captured_Data_Reports_Screen) Then
			
			Captured_Data_Reports_Screen = New frmCapturedDataReports
			Captured_Data_Reports_Screen.MdiParent = MainForm
			Captured_Data_Reports_Screen.Show()
			Captured_Data_Reports_Screen.BringToFront()
			
			If My.Settings.Historical_Reports_Screen_Size.Width = 0 Then
				Captured_Data_Reports_Screen.Width = 0.75 * MainForm.ClientSize.Width
				Captured_Data_Reports_Screen.Height = 0.625 * Captured_Data_Reports_Screen.Width
			Else
				Captured_Data_Reports_Screen.Size = My.Settings.Historical_Reports_Screen_Size
			End If
			Captured_Data_Reports_Screen.Location = Acceptable_Location(Captured_Data_Reports_Screen.Size, My.Settings.Historical_Reports_Screen_Location)
			
		Else
			
			'If this screen is already created, but minimized, take it off of minimized
			If Captured_Data_Reports_Screen.WindowState = FormWindowState.Minimized Then
				Captured_Data_Reports_Screen.WindowState = FormWindowState.Normal
			End If
			
		End If
		
		'Bring it to the front once it is set up completely
		Captured_Data_Reports_Screen.BringToFront()
		
	End Sub
	
	Public Sub Show_LMI_Export_Screen()
		Dim ExpForm As New frmExport_LMI_Data
		ExpForm.ShowDialog()
	End Sub
	
	Public Sub Show_Feedsheets_Export_Screen()

		Dim CTF_Export As New frmCreate_CTF_ExportFile
		CTF_Export.ShowDialog()
		
	End Sub
	
#End Region

#Region " Reports "
	
	Public Sub Show_Multi_Group_Report()

		MultiGroupReport = New frmMultiGroupReport
		MultiGroupReport.ShowDialog()
		MultiGroupReport = Nothing
		
	End Sub
	
	Public Sub Show_Group_Ration_Comparison_Report()
		
		GrpRationReport = New frmGrpCompReport

		If Not GrpRationReport Is Nothing Then
			GrpRationReport.ShowDialog()
		End If
		
	End Sub
	
	''' <summary>
	''' The dialog is shown only when CRs_Present is True; the reference is cleared either way.
	''' </summary>
	Public Sub Show_Multi_Group_Custom_Report()
		
		MultiGroupCustomReport = New frmMultiGroupCustomReport
		
		If MultiGroupCustomReport.CRs_Present Then
			MultiGroupCustomReport.ShowDialog()
		End If
		
		MultiGroupCustomReport = Nothing
		
	End Sub
	
#End Region
	
#Region " Reconcile Farm Feeds Screens "
	
	''' <summary>
	''' Does nothing at all when Reconcile_Company_Feedbanks is off. With it on, screens are closed
	''' only when there are feeds to reconcile.
	''' </summary>
	Public Sub Show_Reconcile_Farm_Feeds_Screen()

		If My.Settings.Reconcile_Company_Feedbanks Then
		
			'First, find out if there ARE any farm feeds that are present on the farm that can be reconciled, e.g. have 
			'been deleted from the company's feedbank recently, and so are invalid or were changed and 1+ of their nutrient(s)
			'are different between the farm feed and the current company feed
			Dim CoFdbkFeeds As List(Of clsFeedbankFeed) = Get_Reconcilable_Farm_Feeds()
			If CoFdbkFeeds.Count > 0 Then
				
				'Close all open screens
				Cancel_Screen_Closings = False
				For Each iForm As Form In MainForm.MdiChildren
					If TypeOf iForm Is frmRecipes Then
						Try
							iForm.Close()
						Catch iEx As Exception
						End Try
					End If
				Next
				If Not Cancel_Screen_Closings Then
					For Each iForm As Form In MainForm.MdiChildren
						Try
							iForm.Close()
						Catch iEx As Exception
						End Try
					Next

					Dim ReconcileCompanyFeedbanksForm As New frmReconcileCompanyFeedbanks(CoFdbkFeeds)
					ReconcileCompanyFeedbanksForm.ShowDialog()
					
				End If
	
			Else
				MsgBox(RM.GetString("There are no farm feeds that can be reconciled."), MsgBoxStyle.Information, RM.GetString("No Reconcilable Feeds Present"))
			End If
			
		End If
		
	End Sub
	
	Public Sub Show_Manual_Reconcile_Screen()
		
		Reconcile_Farm_Feeds_Screen = New frmReconcileFarmFeeds("", False)
		Reconcile_Farm_Feeds_Screen.ShowDialog()
		Reconcile_Farm_Feeds_Screen = Nothing
		
	End Sub
	
#End Region
	
#Region " Feed Notes Screen "
	
	Public Sub Show_Feed_Notes_Screen()

		Feed_Notes_Screen = New frmFeedNotes
		Feed_Notes_Screen.ShowDialog()
		Feed_Notes_Screen = Nothing
		
	End Sub
	
#End Region

#Region "Unlock All Locked Feeds and Remove Unused Feeds Screens"
	
	''' <summary>
	''' Same close sequence, except the farm feeds screen is left open. After the dialog it is
	''' reloaded through SetUp.
	''' </summary>
	Public Sub Show_Unlock_All_Feeds_Dialog(ByVal FeedIDs As List(Of String))

		Cancel_Screen_Closings = False
		For Each iForm As Form In MainForm.MdiChildren
			If TypeOf iForm Is frmRecipes Then
				Try
					iForm.Close()
				Catch iEx As Exception
				End Try
			End If
		Next
		If Not Cancel_Screen_Closings Then
			For Each iForm As Form In MainForm.MdiChildren
				If Not TypeOf iForm Is frmFarmFeeds Then
					Try
						iForm.Close()
					Catch iEx As Exception
					End Try
				End If
			Next
			Dim Frm As New frmUnlockAllFarmFeeds
			Frm.SetUp(FeedIDs)
			Frm.ShowDialog()
			If Not Farm_Feeds_Screen Is Nothing Then Farm_Feeds_Screen.SetUp()
		End If
		
	End Sub
	
	Public Sub Show_Remove_Unused_Feeds_Screen()
		
		Unused_Feeds_Screen = New frmRemoveUnusedFeeds
		Unused_Feeds_Screen.ShowDialog()
		Unused_Feeds_Screen = Nothing

	End Sub

#End Region
	
#Region " Multi Group Optimizer "
	
	''' <summary>
	''' Requires at least one group, in any location, with a non-empty Recipe. The inner Exit For
	''' leaves only the group loop; the check at the end of each pass leaves the location loop.
	''' </summary>
	Public Sub Show_Multi_Group_Optimizer_Screen()

		'First, confirm that there are groups present that have a recipe defined...
		'Note, we don't need to bother checking for cattle present but with no recipe so long
		'as we are checking that there are > 1 cattle groups present that have
		'a recipe defined!
		Dim AtLeastOneGroupWithRecipe As Boolean = False
		If Farm.Locations.Count > 0 Then
			For l As Int32 = 0 To Farm.Locations.Count - 1
				If Farm.Locations.Item(l).Cattle_Groups.Count > 0 Then
					For g As Int32 = 0 To Farm.Locations.Item(l).Cattle_Groups.Count - 1
						If Farm.Locations.Item(l).Cattle_Groups(g).Recipe <> "" Then
							AtLeastOneGroupWithRecipe = True
							Exit For
						End If
					Next
				End If
				If AtLeastOneGroupWithRecipe Then Exit For
			Next
		End If

		If Not AtLeastOneGroupWithRecipe Then
			MsgBox(RM.GetString("There are currently no groups with a recipe on this farm.") & "  " &
			RM.GetString("Please define your groups before trying to run this optimizer."),
				MsgBoxStyle.Information, RM.GetString("No Fed Groups Defined"))
		Else
			
			Cancel_Screen_Closings = False
			For Each iForm As Form In MainForm.MdiChildren
				If TypeOf iForm Is frmRecipes Then
					Try
						iForm.Close()
					Catch iEx As Exception
					End Try
				End If
			Next
			If Not Cancel_Screen_Closings Then
				For Each iForm As Form In MainForm.MdiChildren
					Try
						iForm.Close()
					Catch iEx As Exception
					End Try
				Next
				
				'If the screen hasn't yet been defined, create it and show it
				If IsNothing(Inventory_MGO) Then
					Inventory_MGO = New frmInventory_MGO
					Inventory_MGO.ShowDialog()
				End If

			End If
		End If
		
	End Sub

#End Region
	
#Region " Feed Matching screen "

	''' <summary>
	''' The saved location is applied as stored, without the fit check the other screens use.
	''' </summary>
	Public Sub Show_Feed_Matching_Form()

		If IsNothing(FeedMatchingForm) Then
			FeedMatchingForm = New frmFeedMatching
			FeedMatchingForm.MdiParent = MainForm
			FeedMatchingForm.Show()
			FeedMatchingForm.Size = My.Settings.frmFeedMatchingSize
			FeedMatchingForm.Location = My.Settings.frmFeedMatchingLocation
			FeedMatchingForm.WindowState = My.Settings.frmFeedMatchingState
		Else
			If FeedMatchingForm.WindowState = FormWindowState.Minimized Then
				FeedMatchingForm.WindowState = FormWindowState.Normal
			End If
		End If
		
		FeedMatchingForm.BringToFront()
		
	End Sub
	
#End Region
	
#Region " Tag Alternate IDs screen "

	Public Sub Show_Tag_Alt_IDs_Screen()

		If IsNothing(TagAltIDs_Screen) Then
			TagAltIDs_Screen = New frmTagAltIDs(Nothing)
			TagAltIDs_Screen.MdiParent = MainForm
			TagAltIDs_Screen.Show()
			TagAltIDs_Screen.Size = My.Settings.TagAltIDs_Screen_Size
			TagAltIDs_Screen.Location = Acceptable_Location(TagAltIDs_Screen.Size, My.Settings.TagAltIDs_Screen_Location)
		Else
			If TagAltIDs_Screen.WindowState = FormWindowState.Minimized Then
				TagAltIDs_Screen.WindowState = FormWindowState.Normal
			End If
		End If
		
		TagAltIDs_Screen.BringToFront()
		
	End Sub
	
#End Region

#Region " Nutrient Contributions screen "

	Public Sub Show_Nutrient_Contributions_Report(ByVal C As clsCattle)
		NutrientContributionsReport = New frmNutrientContributionsReport(C)
		NutrientContributionsReport.ShowDialog()
		NutrientContributionsReport = Nothing
	End Sub
	
#End Region
	
#Region " Program Settings Screen "
	
	''' <summary>
	''' The settings screen is sized only when it is first created. Its height is 96% of the main
	''' form's height, minus the title area, minus each visible bar's height less 2, and minus the
	''' scroll bar; it is capped at 675. Width is 9/8 of the height. Example: a main form 1600 x
	''' 1000 with client 1584 x 961 gives borders 8 and 23, so 960 - 23 = 937. Bars of 26, 40 and 24
	''' bring this to 853, capped to 675, so width = 759.
	''' </summary>
	Public Sub Show_Program_Settings_Screen()
		'First, size the screen properly.
		If IsNothing(Program_Settings_Screen) Then
			
			Program_Settings_Screen = New frmSettings
			Program_Settings_Screen.MdiParent = MainForm
			
			'Set the height and width of the settings screen
			Dim ScreenHeight As Int32 = 0.96 * MainForm.Height                      'Try using 96 % of the height and then set the Width based on that
			' Half the width difference is taken as one side border. The rest of the height
			' difference beyond two such borders is treated as the top frame.
			Dim FormHorizMDIBorder As Int32 = (MainForm.Width - MainForm.ClientSize.Width) / 2
			Dim FormVertMDIBorder As Int32 = MainForm.Height - MainForm.ClientSize.Height - (2 * FormHorizMDIBorder)
			ScreenHeight -= FormVertMDIBorder
			
			'Let's see if there is a MenuBar that is visible...  If so, subtract it's height out as well
			If MainForm.MenuBar.Visible Then ScreenHeight -= MainForm.MenuBar.Height - 2
			
			'And the toolbae, again if there is one
			If MainForm.Toolbar.Visible Then ScreenHeight -= MainForm.Toolbar.Height - 2
			
			'And the status bar
			If MainForm.StatusBar.Visible Then ScreenHeight -= MainForm.StatusBar.Height - 2
			
			'And horizontal scroll bar, if it exists
			If MainForm.HorizontalScroll.Visible Then ScreenHeight -= SystemInformation.HorizontalScrollBarHeight
			
			'Ensure that the Program_Settings_Screen is never displayed any taller than 675
			Program_Settings_Screen.Height = Max(Min(ScreenHeight, 675), Program_Settings_Screen.MinimumSize.Height)
			
			'Now, determine the width based on the final height
			Program_Settings_Screen.Width = Max((9 / 8) * Program_Settings_Screen.Height, Program_Settings_Screen.MinimumSize.Width)
			Program_Settings_Screen.Show()
			
			Program_Settings_Screen.Location = Acceptable_Location(Program_Settings_Screen.Size, My.Settings.Program_Settings_Screen_Location)
			
		Else

			'If this screen is already created, but minimized, take it off of minimized
			If Program_Settings_Screen.WindowState = FormWindowState.Minimized Then
				Program_Settings_Screen.Show()
				Program_Settings_Screen.WindowState = FormWindowState.Normal
			End If

		End If

		Dim MaxBoundSize As Size = MaxSize()
		With Program_Settings_Screen
			If .Width > MaxBoundSize.Width Or .Height > MaxBoundSize.Height Then
				.Location = New Point(0, 0)
				.Size = MaxBoundSize
			End If
		End With
		
		'Bring it to the front once it is set up completely
		Program_Settings_Screen.BringToFront()
		
		Set_Up_Windows_Menu_Items()
	End Sub
	
#End Region

#Region " Change Screen States"
	
	''' <summary>
	''' Same close sequence as the import. The options dialog opens only when no recipe screen
	''' cancelled.
	''' </summary>
	Public Sub Show_Screen_Viewing_Options_Screen()
		
		'First close all screens
		Cancel_Screen_Closings = False
		For Each iForm As Form In MainForm.MdiChildren
			If TypeOf iForm Is frmRecipes Then
				Try
					iForm.Close()
				Catch iEx As Exception
				End Try
			End If
		Next
		If Not Cancel_Screen_Closings Then
			For Each iForm As Form In MainForm.MdiChildren
				Try
					iForm.Close()
				Catch iEx As Exception
				End Try
			Next
			ScreenViewingOptions = New frmScreenViewingOptions
			ScreenViewingOptions.ShowDialog()
			ScreenViewingOptions = Nothing
		End If
		
	End Sub
	
#End Region

#Region " Special Operations "
	
	''' <summary>
	''' Only recipe screens are closed here. The dialog opens whether or not one of them cancelled
	''' its close.
	''' </summary>
	Public Sub Show_Special_Operations_Screen()

		'First, close all recipe screens
		Cancel_Screen_Closings = False
		Try
			For Each iForm As Form In MainForm.MdiChildren
				If TypeOf iForm Is frmRecipes Then
					Try
						iForm.Close()
					Catch iEx As Exception
					End Try
				End If
			Next
		Catch ex As Exception

		End Try
		
		SpecialOperations = New frmSpecial_Operation
		SpecialOperations.ShowDialog()
		SpecialOperations = Nothing
		
	End Sub
	
#End Region

#Region " Set Up Windows List Menu Items"

	''' <summary>
	''' Each window-menu item is shown only while a form of its type is open anywhere in the
	''' application. The fixed order is Farm, Locations, Cattle, Feeds, Mixes, Recipes, Settings.
	''' BeginGroup is True only on the first visible item, so a single separator sits above the
	''' group.
	''' </summary>
	Public Sub Set_Up_Windows_Menu_Items()
		
		Dim FarmOpen As Boolean = False
		Dim LocScreenOpen As Boolean = False
		Dim CattleScreenOpen As Boolean = False
		Dim FeedsScreenOpen As Boolean = False
		Dim MixesScreenOpen As Boolean = False
		Dim RecipesScreenOpen As Boolean = False
		Dim SettingsScreenOpen As Boolean = False
		
		' The ElseIf chain counts each form under one type only. The mixes item tracks
		' frmComposites and frmMixes.
		For Each frm As Form In System.Windows.Forms.Application.OpenForms
			If TypeOf frm Is frmFarm Then
				FarmOpen = True
			ElseIf TypeOf frm Is frmLocations Then
				LocScreenOpen = True
			ElseIf TypeOf frm Is frmCattleInputs Then
				CattleScreenOpen = True
			ElseIf TypeOf frm Is frmFarmFeeds Then
				FeedsScreenOpen = True
			ElseIf TypeOf frm Is frmComposites OrElse TypeOf frm Is frmMixes Then
				MixesScreenOpen = True
			ElseIf TypeOf frm Is frmRecipes Then
				RecipesScreenOpen = True
			ElseIf TypeOf frm Is frmSettings Then
				SettingsScreenOpen = True
			End If
		Next
		
		If FarmOpen Then
			MainForm.mnuWin_Farm.Visible = True
			MainForm.mnuWin_Farm.BeginGroup = True
		Else
			MainForm.mnuWin_Farm.Visible = False
		End If
		
		If LocScreenOpen Then
			MainForm.mnuWin_Locations.Visible = True
			If FarmOpen Then
				MainForm.mnuWin_Locations.BeginGroup = False
			Else
				MainForm.mnuWin_Locations.BeginGroup = True
			End If
		Else
			MainForm.mnuWin_Locations.Visible = False
		End If

		If CattleScreenOpen Then
			MainForm.mnuWin_Cattle.Visible = True
			If Not FarmOpen And Not LocScreenOpen Then
				MainForm.mnuWin_Cattle.BeginGroup = True
			Else
				MainForm.mnuWin_Cattle.BeginGroup = False
			End If
		Else
			MainForm.mnuWin_Cattle.Visible = False
		End If

		If FeedsScreenOpen Then
			MainForm.mnuWin_Feeds.Visible = True
			If Not FarmOpen And Not LocScreenOpen And Not CattleScreenOpen Then
				MainForm.mnuWin_Feeds.BeginGroup = True
			Else
				MainForm.mnuWin_Feeds.BeginGroup = False
			End If
		Else
			MainForm.mnuWin_Feeds.Visible = False
		End If

		If MixesScreenOpen Then
			MainForm.mnuWin_Mixes.Visible = True
			If Not FarmOpen And Not LocScreenOpen And Not CattleScreenOpen And Not FeedsScreenOpen Then
				MainForm.mnuWin_Mixes.BeginGroup = True
			Else
				MainForm.mnuWin_Mixes.BeginGroup = False
			End If
		Else
			MainForm.mnuWin_Mixes.Visible = False
		End If

		If RecipesScreenOpen Then
			MainForm.mnuWin_Recipes.Visible = True
			If Not FarmOpen And Not LocScreenOpen And Not CattleScreenOpen And Not FeedsScreenOpen And Not MixesScreenOpen Then
				MainForm.mnuWin_Recipes.BeginGroup = True
			Else
				MainForm.mnuWin_Recipes.BeginGroup = False
			End If
		Else
			MainForm.mnuWin_Recipes.Visible = False
		End If
		
		If SettingsScreenOpen Then
			MainForm.mnuWin_Settings.Visible = True
			If Not FarmOpen And Not LocScreenOpen And Not CattleScreenOpen And Not FeedsScreenOpen And Not MixesScreenOpen And Not RecipesScreenOpen Then
				MainForm.mnuWin_Settings.BeginGroup = True
			Else
				MainForm.mnuWin_Settings.BeginGroup = False
			End If
		Else
			MainForm.mnuWin_Settings.Visible = False
		End If
		
	End Sub
		
#End Region

#Region "Testing Screens"

	''' <summary>
	''' This shares Farm_Feeds_Screen but reads the Feeds_Screen settings. Whichever method creates
	''' the form first decides its size, location and state.
	''' </summary>
	Public Sub Show_Testing_Screen()
		If IsNothing(Farm_Feeds_Screen) Then
			Farm_Feeds_Screen = New frmFarmFeeds
			Farm_Feeds_Screen.MdiParent = MainForm
			Farm_Feeds_Screen.Show()
			Farm_Feeds_Screen.Size = My.Settings.Feeds_Screen_Size
			Farm_Feeds_Screen.Location = My.Settings.Feeds_Screen_Location
			Farm_Feeds_Screen.WindowState = My.Settings.Feeds_Screen_Window_State
		Else
			If Farm_Feeds_Screen.WindowState = FormWindowState.Minimized Then
				Farm_Feeds_Screen.WindowState = FormWindowState.Normal
			End If
		End If
		Farm_Feeds_Screen.BringToFront()
	End Sub
	
#End Region

#Region " Show Tool Pages in Help "

	''' <summary>
	''' Any page name containing "Recipes" opens the recipes topic. Names not listed open the
	''' default topic.
	''' </summary>
	Public Sub Show_Users_Guide(pageToShow As String)

		Dim UG_FilePath As String = Documents_Folder_Path & "/" & "JALNENEX.Cattle.Pro Manual.chm"
		Dim iTopicLink As String = ""
		
		If pageToShow.Contains("Recipes") Then
			pageToShow = "Recipes"
		End If
		Select Case pageToShow
			Case "Farm Inputs"
				iTopicLink = "IDH_Topic240.htm"
			Case "Locations"
				iTopicLink = "IDH_Topic320.htm"
			Case "Tree"
				iTopicLink = "IDH_Topic1410.htm"
			Case "Cattle Inputs"
				iTopicLink = "IDH_Topic380.htm"
			Case "Sheep/Goat Inputs"
				iTopicLink = "IDH_Topic930.htm"
			Case "Farm Feeds"
				iTopicLink = "IDH_Topic440.htm"
			Case "Recipes"
				iTopicLink = "IDH_Topic510.htm"
			Case "Mixes"
				iTopicLink = "IDH_Topic670.htm"
			Case "Settings"
				iTopicLink = "IDH_Topic680.htm"
			Case Else
				iTopicLink = "IDH_Topic20.htm"
		End Select
		
		System.Windows.Forms.Help.ShowHelp(MainForm, UG_FilePath, iTopicLink)

	End Sub
	
	''' <summary>
	''' Any failure from Process.Start is reported as a missing PDF reader, whatever its cause.
	''' </summary>
	Public Sub Display_PDF(ByVal Description As String, ByVal PathFileName As String)
		Try
			Process.Start(PathFileName)
		Catch ex As Exception
			MsgBox(RM.GetString("Unable to open:") & "  " & Description & vbNewLine & vbNewLine &
			RM.GetString("This guide is in PDF format and thus requires that a PDF reader be installed on your system.") & vbNewLine & vbNewLine &
			RM.GetString("If you do not have one installed, please install one and try again.") & "  " & 
			RM.GetString("Otherwise, please contact JALNENEX for assistance."),
				MsgBoxStyle.Information, RM.GetString("Cannot Open PDF"))
		End Try
	End Sub

#End Region

#Region "Feeds Pricing Form"
	
	''' <summary>
	''' The arguments are used only when the form is created. If it is already open, they are
	''' ignored and it is only restored and raised.
	''' </summary>
	Public Sub Show_Feed_Pricing_Form(Optional ByVal Fds As List(Of clsFeed) = Nothing, Optional ByVal NutrientPropertyNames As List(Of String) = Nothing, Optional ByVal NutrientValues As List(Of List(Of Single)) = Nothing, Optional ByVal CullEmptyNutrients As Boolean = True)
		If IsNothing(FeedPricingAnalysisForm) Then
			FeedPricingAnalysisForm = New frmFeedPricingAnalysis(Fds, NutrientPropertyNames, NutrientValues, CullEmptyNutrients)
			FeedPricingAnalysisForm.MdiParent = MainForm
			FeedPricingAnalysisForm.Show()
			FeedPricingAnalysisForm.Size = My.Settings.frmFeedPricingSize
			FeedPricingAnalysisForm.Location = My.Settings.frmFeedPricingLocation
			FeedPricingAnalysisForm.WindowState = My.Settings.frmFeedPricingState
		Else
			If FeedPricingAnalysisForm.WindowState = FormWindowState.Minimized Then
				FeedPricingAnalysisForm.WindowState = FormWindowState.Normal
			End If
		End If
		
		FeedPricingAnalysisForm.BringToFront()
	End Sub
	
	''' <summary>
	''' Same as the overload above. DMAmtToAdd defaults to 0.01 and reaches only a newly created
	''' form.
	''' </summary>
	Public Sub Show_Feed_Pricing_Form(ByVal Cattle As clsCattle, Optional ByVal Fds As List(Of clsFeed) = Nothing, Optional ByVal NutrientPropertyNames As List(Of String) = Nothing, Optional ByVal CullEmptyNutrients As Boolean = True, Optional ByVal DMAmtToAdd As Single = 0.01)
		If IsNothing(FeedPricingAnalysisForm) Then
			FeedPricingAnalysisForm = New frmFeedPricingAnalysis(Cattle, Fds, NutrientPropertyNames, CullEmptyNutrients, DMAmtToAdd)
			FeedPricingAnalysisForm.MdiParent = MainForm
			FeedPricingAnalysisForm.Show()
			FeedPricingAnalysisForm.Size = My.Settings.frmFeedPricingSize
			FeedPricingAnalysisForm.Location = My.Settings.frmFeedPricingLocation
			FeedPricingAnalysisForm.WindowState = My.Settings.frmFeedPricingState
		Else
			If FeedPricingAnalysisForm.WindowState = FormWindowState.Minimized Then
				FeedPricingAnalysisForm.WindowState = FormWindowState.Normal
			End If
		End If
		
		FeedPricingAnalysisForm.BringToFront()
	End Sub
	
#End Region
	
#End Region

#Region " Ration Exports "

	''' <summary>
	''' The farm's animal groups as "Location - Group" names, in farm order.
	''' </summary>
	Public Function Get_Farm_Group_Names() As List(Of String)
		Dim Names As New List(Of String)
		If IsNothing(Farm) Then Return Names
		For Each L As Loc In Farm.Locations
			For Each CattleName As String In L.Cattle_Names()
				Names.Add(L.Name & " - " & CattleName)
			Next
		Next
		Return Names
	End Function

	''' <summary>
	''' Writes the rations of the chosen groups ("Location - Group" names) to a CSV file: one line
	''' per recipe feed with its daily dry matter and as-fed amounts (kg/head/day).
	''' </summary>
	Public Sub Write_Group_Rations_CSV(ByVal Group_Names As List(Of String), ByVal FilePathName As String)
		Dim Q = Function(Value As String) """" & If(Value, "").Replace("""", """""") & """"
		Dim Lines As New List(Of String)
		Lines.Add(String.Join(",", {Q("Farm"), Q("Location"), Q("Group"), Q("Recipe"), Q("Feed"), Q("Source"), Q("kg DM/day"), Q("kg As-Fed/day")}))
		For Each L As Loc In Farm.Locations
			For Each CattleName As String In L.Cattle_Names()
				If Not Group_Names.Contains(L.Name & " - " & CattleName) Then Continue For
				Dim C As JALNENEX.Cattle_Class_Library.clsCattle = FarmDB_Get_Cattle(L.Name, CattleName)
				If IsNothing(C) OrElse IsNothing(C.Ration) OrElse IsNothing(C.Ration.Recipe) Then Continue For
				With C.Ration.Recipe
					For x As Integer = 0 To .NumFeeds - 1
						Lines.Add(String.Join(",", {Q(Farm.Name), Q(L.Name), Q(CattleName), Q(.Name), Q(.GetFeedName(x)), Q(.GetSource(x)),
						                             .Get_DMamt(x, C.TotalDMFed).ToString("0.000", Globalization.CultureInfo.InvariantCulture),
						                             .Get_AFamt(x, C.TotalDMFed).ToString("0.000", Globalization.CultureInfo.InvariantCulture)}))
					Next
				End With
			Next
		Next
		IO.File.WriteAllLines(FilePathName, Lines)
	End Sub

#End Region

End Module
