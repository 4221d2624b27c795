''' <summary>
''' Shows the programs' coded messages. A message asked for from a work thread is shown on the
''' window's own thread. Once the program is closing, no further message is shown.
''' </summary>
Public Class Sentinel
    Public Shared IsClosing As Boolean = False

    Public Shared Function MessageText(ByVal code As Integer, ByVal text As String) As String
        Select Case code
            Case 201 : Return "The index file could not be regenerated: " & text
            Case 241 : Return "The PatchData folder is missing: there is nothing to install."
            Case 551 : Return "No file of this patch can be installed."
            Case 552 : Return "The PatchData folder is empty."
            Case 561 : Return "The archive could not be read: " & text
            Case 301 : Return "This folder does not hold the game version needed: " & text
            Case 401 : Return "No web browser could be started for " & text
            Case Else : Return "Message " & code & " " & text
        End Select
    End Function

    Public Shared Sub ShowMessage(ByVal code As Integer, Optional ByVal text As String = "")
        Show(code, text, MessageBoxIcon.Information)
    End Sub

    Friend Shared Sub Show(ByVal code As Integer, ByVal text As String, ByVal icon As MessageBoxIcon)
        If IsClosing Then Return
        Dim owner As Form = Nothing
        If Application.OpenForms.Count > 0 Then owner = Application.OpenForms(0)
        If owner IsNot Nothing AndAlso owner.InvokeRequired Then
            owner.Invoke(New Action(Sub() Show(code, text, icon)))
            Return
        End If
        MessageBox.Show(MessageText(code, text), Application.ProductName, MessageBoxButtons.OK, icon)
    End Sub
End Class
