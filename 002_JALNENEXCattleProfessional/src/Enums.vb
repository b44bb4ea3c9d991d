''' <summary>
''' Declares named value sets for the program's choices. They cover how often announcements are
''' checked, the kinds of edit action and the screen or source that raised an action, downloadable
''' resources, and message identifiers. The AppInfo record groups an application's name with its
''' uninstall command paths. The enums are plain integer-backed Visual Basic enums.
''' </summary>
Public Enum Announcements_Check_Rate
    On_Program_Open
    Daily
    Weekly
    Monthly
    Never
End Enum

''' <summary>
''' Numbering starts at 100 and each later member adds one, so Connect_To_Farm is 101 and
''' Multi_Action_Stop is 146. Inserting a member mid-list shifts every value after it, which would
''' change any number already stored.
''' </summary>
Public Enum Action_Type
    Create_Farm = 100
    Connect_To_Farm
    Edit_Farm
    Create_Location
    Add_Location
    Edit_Location
    Rename_Location
    Copy_Location
    Delete_Location
    Create_Cattle
    Add_Cattle
    Edit_Cattle
    Rename_Cattle
    Copy_Cattle
    Delete_Cattle
    Transfer_Feed_To_Farm
    Transfer_Feed_To_Feedbank
    Edit_Farm_Feed
    Edit_Feedbank_Feed
    Rename_Farm_Feed
    Rename_Feedbank_Feed
    Copy_Farm_Feed
    Copy_Feedbank_Feed
    Delete_Farm_Feed
    Delete_Feedbank_Feed
    Edit_Farm_Composite
    Create_Recipe
    Add_Recipe
    Assign_Recipe
    Add_Recipe_Feed
    Remove_Recipe_Feed
    Edit_Ration_Amount
    Edit_Recipe
    Rename_Recipe
    Copy_Recipe
    Delete_Recipe
    Replace_Recipe_w_New_Version
    Move_Recipe_Feed_Up
    Move_Recipe_Feed_Down
    Reorder_Recipe_Feeds
    Decompose_Recipe_Composite
    Recompose_Recipe_Composite
    Edit_Recipe_Output
    Edit_Recipe_Outputs
    Set_Feed_Password
    ''' <summary>
    ''' Start and stop are adjacent members, numbered 145 and 146.
    ''' </summary>
    Multi_Action_Start
    Multi_Action_Stop
End Enum

Public Enum Action_Caller
    Farm_Screen
    Locations_Screen
    Cattle_Screen
    Feeds_Screen
    Feeds_Simple_Screen
    Farm_Feeds_Screen
    Feedbank_Manager_Screen
    Import_Feeds_Screen
    Edit_Feed_Screen
    Import_CPM_Screen
    Composites_Screen
    Recipe_Screen
    Create_Composite_Screen
    Multiple_Feeds_Transfer
    ADG_Calculator
    Import_Feed_Analyses
    Recipe_Screen_Reset_Costs
    Unlock_All_Feeds_Screen
    Composite_Decomposition
    Water_Sources_Screen
    MultiGroupOptimizer
    Code
    Script
    Price_Reconcile
    Components_Reconcile
    Set_Milk_Step_Variables
    Tree
    Reorder_Locations
    Reorder_Cattle
    Reorder_Feeds
    Reorder_Recipes
    Reorder_Recipe_Feeds
    Mixes_Screen
    Tag_Alt_IDs_Screen
End Enum

''' <summary>
''' Members count up from zero, so None is 16 and an uninitialised variable of this type holds
''' JALNENEX_Feeds_Feedbank, not None.
''' </summary>
Public Enum JALNENEX_Downloads_Enum
    ' ReSharper disable InconsistentNaming
    JALNENEX_Feeds_Feedbank
    JALNENEX_Commercial_Feedbank
    JALNENEX_Tropical_Feedbank
    JALNENEX_EU_Feeds_Feedbank
    Feedbank_Italia
    JALNENEX_Cattle_Pro_Users_Guide
    Spanish_Language_Resource_File
    Portuguese_Language_Resource_File
    Japanese_Language_Resource_File
    Chinese_Language_Resource_File
    German_Language_Resource_File
    Russian_Language_Resource_File
    Italian_Language_Resource_File
    Polish_Language_Resource_File
    Other
    AA_Conversion_Feedbank
    None
End Enum

''' <summary>
''' All is the last member, 19, while Updates_List is the zero default.
''' </summary>
Public Enum JALNENEX_Messages_Enum
    Updates_List
    v_4_14_Quick_Intro
    v_4_11_Quick_Intro
    v_4_10_Quick_Intro
    v_4_9_Quick_Intro
    v_4_8_Quick_Intro
    v_4_7_Quick_Intro
    v_4_6_Quick_Intro
    v_4_5_1_Quick_Intro
    v_4_5_Quick_Intro
    v_4_1_Quick_Intro
    v_4_0_Quick_Intro
    v_3_5_Quick_Intro
    v_3_4_7_Quick_Intro
    v_3_4_4_Quick_Intro
    v_3_4_3_Quick_Intro
    v_3_4_Quick_Intro
    Ration_Output_Templates_Intro
    v_3_3_New_Ration_Outputs_Msg
    All
End Enum

''' <summary>
''' Dim inside a Structure declares public fields, but Friend limits the type itself to this
''' assembly.
''' </summary>
Friend Structure AppInfo
    Dim Name As String
    Dim UnInstallPath As String
    Dim SilentUnInstallPath As String
End Structure
