' Wraps the main form's progress and status display in module-level calls, so other code can
' report progress without holding a form reference; each routine forwards its arguments unchanged
' to the matching MainForm method.
Option Strict Off
Option Explicit On

Module mod_Status_and_Progress_Code

#Region "Progress Bar"

    Public Sub Status_Start_Progress(ByVal Info As String, Optional ByVal maxVal As Integer = 100)
        MainForm.StartProgress(Info, maxVal)
    End Sub
    Public Sub Status_Increment_Progress(ByVal amt As Integer, Optional ByVal Info As String = "")
        MainForm.IncrementProgress(amt, Info)
    End Sub
    ''' <summary>
    ''' When curVal and newInfo are omitted, 0 and an empty message are forwarded.
    ''' </summary>
    Public Sub Status_Reset_Progress_Max(ByVal newMax As Integer, Optional curVal As Integer = 0, Optional newInfo As String = "")
        MainForm.Reset_Progress_Max(newMax, curVal, newInfo)
    End Sub
    Public Sub Status_Update_Message(ByVal Info As String)
        MainForm.UpdateProgressMsg(Info)
    End Sub
    Public Sub Status_End_Progress(Optional ByVal closingMsg As String = "")
        MainForm.EndProgress(closingMsg)
    End Sub

#End Region

End Module
