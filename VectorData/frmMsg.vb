''' <summary>
''' Hidden message window that turns device status notifications into calls on a linked
''' VectorProLink. Every notification arrives as one custom window message id, and the status code
''' is carried in LParam. WndProc maps each known code to a VectorProLink.Status value, forwards it
''' through Status_Update_Msg, and, when the link's showVPMsgs is True, inserts a text line at the
''' top of the list. SetRef must be called first, because it supplies both the object the handler
''' calls and the message id it listens for.
''' </summary>
Friend Class frmMsg

    Const TopImageReady As Integer = 201
    Const BotImageReady As Integer = 202
    Const CompImageReady As Integer = 203
    Const AllImageReady As Integer = 205
    Const CommandCheck As Integer = 401
    Const CalibrateSuccess As Integer = 402
    Const CalibrateError As Integer = 403
    Const TeeOffEvent As Integer = 301
    Const AnalysisTerminated As Integer = 302
    Const AnalysisComplete As Integer = 303
    Const VProConnected As Integer = 305
    Const VProDisConnected As Integer = 306
    Const FocusModeEnded As Integer = 307

    Dim WizardRunning As Boolean = False
    ''' <summary>
    ''' Replaced by the link's vpMsgId in SetRef.
    ''' </summary>
    Dim msgId As Integer = -22
    Dim ptrVD As VectorProLink

   Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

      ' All device statuses share the id msgId; the status code is carried in LParam.
      If m.Msg = msgId Then 'teeoff event
         ' For example, LParam 303 matches AnalysisComplete, so VP_OPS_ANALYSIS_COMPLETE is
         ' forwarded and "Analysis Complete" goes in at index 0, which keeps the newest entry on
         ' top.
         Select Case m.LParam.ToInt32
            Case TeeOffEvent
               ptrVD.Status_Update_Msg(VectorProLink.Status.VP_OPS_TEE_OFF)
               If ptrVD.showVPMsgs = True Then lmsg.Items.Insert(0, "Tee Off")
            Case AnalysisTerminated
               ptrVD.Status_Update_Msg(VectorProLink.Status.VP_OPS_ANALYSIS_TERMINATED)
               If ptrVD.showVPMsgs = True Then lmsg.Items.Insert(0, "Analysis Terminated")
            Case AnalysisComplete
               ptrVD.Status_Update_Msg(VectorProLink.Status.VP_OPS_ANALYSIS_COMPLETE)
               If ptrVD.showVPMsgs = True Then lmsg.Items.Insert(0, "Analysis Complete")
            Case CalibrateSuccess
               ptrVD.Status_Update_Msg(VectorProLink.Status.VP_CALIBRATE_SUCCESS)
               If ptrVD.showVPMsgs = True Then lmsg.Items.Insert(0, "Calibrate Success")
            Case CalibrateError
               ptrVD.Status_Update_Msg(VectorProLink.Status.VP_CALIBRATE_ERROR)
               If ptrVD.showVPMsgs = True Then lmsg.Items.Insert(0, "Calibrate Error")
            Case VProConnected
               ptrVD.Status_Update_Msg(VectorProLink.Status.VP_OPS_VPRO_CONNECTED)
               If ptrVD.showVPMsgs = True Then lmsg.Items.Insert(0, "VPRO Connected")
            Case VProDisConnected
               ptrVD.Status_Update_Msg(VectorProLink.Status.VP_OPS_VPRO_DISCONNECTED)
               If ptrVD.showVPMsgs = True Then lmsg.Items.Insert(0, "VPRO Disconnected")
            Case FocusModeEnded
               ptrVD.Status_Update_Msg(VectorProLink.Status.VP_OPS_VPRO_FOCUSMODE_ENDED)
               If ptrVD.showVPMsgs = True Then lmsg.Items.Insert(0, "Focus Mode Ended")
            Case AllImageReady
               ptrVD.Status_Update_Msg(VectorProLink.Status.VP_OPS_VPRO_ALLIMAGEREADY)
               If ptrVD.showVPMsgs = True Then lmsg.Items.Insert(0, "All Image Ready")
            ' These two codes are only logged and are never forwarded to Status_Update_Msg.
            Case CompImageReady
               If ptrVD.showVPMsgs = True Then lmsg.Items.Insert(0, "Comp Image Ready")
            Case CommandCheck
               If ptrVD.showVPMsgs = True Then lmsg.Items.Insert(0, "Command Check")
            Case Else
               ' Unmatched codes, including TopImageReady and BotImageReady, are forwarded as raw
               ' integers. For example, 201 is logged as "Msg Not Defined:  201", because Str adds
               ' a leading space for positive numbers.
               ptrVD.Status_Update_Msg(m.LParam.ToInt32)
               If ptrVD.showVPMsgs = True Then lmsg.Items.Insert(0, "Msg Not Defined: " & Str(m.LParam.ToInt32))
         End Select
      End If
      ' Runs for every message, including the custom one, so the form keeps its normal window
      ' behaviour.
      MyBase.WndProc(m)
   End Sub

   Friend Sub SetRef(ByVal vd As VectorProLink)
      ptrVD = vd
      ' The id is copied once here, so later changes to vpMsgId are not seen.
      msgId = ptrVD.vpMsgId
   End Sub

   Private Sub frmMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
   End Sub

   Private Sub butClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClear.Click
      ' Clears only the displayed log; the link's state is untouched.
      lmsg.Items.Clear()
   End Sub
End Class
