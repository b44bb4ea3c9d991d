' Stands in for dotCattle_to_Feedsheets (the export to feedsheet files), which can't be had here. The
' program's files only name its namespaces in Imports lines (dotCattle_to_Feedsheets, .FeedSheets,
' .FeedSheets.Entities, .FeedSheets.Enums, .dts_Fields, .Excel_File_Management.ASAE_2010 and
' .NASEM_2016) and use none of its types or members, so this assembly declares none.
