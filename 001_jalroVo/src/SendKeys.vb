' Stands for System.Windows.Forms.SendKeys in the program's forms: they name SendKeys unqualified, so they find this
' class of the root namespace first. Mono's SendKeys sends to the active window, which it does not know without a
' window manager, so there it sends nothing. Under Mono one key in braces ({TAB}, {UP}, {DOWN}, {LEFT} ...) or +{TAB}
' goes here, after the current event as on Windows, to the focused control as that key pressed would (+{TAB} selects
' the previous control). On Windows, and for anything else, System.Windows.Forms.SendKeys.Send does as before.
Public Class SendKeys
    Public Shared Sub Send(ByVal sKeys As String)
        Dim cFocused As Control = Nothing, kKey As Keys
        For Each f As Form In Application.OpenForms
            If f.ContainsFocus Then cFocused = f
        Next
        Do While TypeOf cFocused Is ContainerControl AndAlso CType(cFocused, ContainerControl).ActiveControl IsNot Nothing
            cFocused = CType(cFocused, ContainerControl).ActiveControl
        Loop
        If Type.GetType("Mono.Runtime") Is Nothing OrElse cFocused Is Nothing OrElse Not (sKeys Like "{*}" Or UCase(sKeys) = "+{TAB}") _
            OrElse Not [Enum].TryParse(sKeys.Trim("+"c, "{"c, "}"c), True, kKey) Then
            System.Windows.Forms.SendKeys.Send(sKeys)
            Exit Sub
        End If
        cFocused.BeginInvoke(New MethodInvoker(Sub()
                                                   If sKeys.StartsWith("+") Then
                                                       cFocused.FindForm().SelectNextControl(cFocused, False, True, True, True)
                                                       Exit Sub
                                                   End If
                                                   ' WM_KEYDOWN through the control's key handling, as the message loop takes a key.
                                                   Dim m As Message = Message.Create(cFocused.Handle, &H100, New IntPtr(kKey), IntPtr.Zero)
                                                   If Not cFocused.PreProcessMessage(m) Then cFocused.WindowTarget.OnMessage(m)
                                               End Sub))
    End Sub
End Class
