' Stands in for ExpTreeLib (a folder tree control), which can't be had here. The program's files only
' name its namespace in Imports lines (mod_ReportsCode.40.vb, mod_Farm_DB_Functions.26.vb,
' frmRecipes.59.vb) and use none of its types or members, so this assembly declares none.
