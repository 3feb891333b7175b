Imports System.Reflection
Imports System.Windows.Forms

Namespace GALNETEC

    Friend Module Answering

        ' Runs vAction with a timer on this thread that closes each message box and message dialog,
        ' keeping its text in rcolMessages; a message box is answered with vAnswer when one is given.
        Friend Sub RunAnswering(ByVal vAction As Action, ByVal rcolMessages As List(Of String), Optional ByVal vAnswer As DialogResult = DialogResult.None)
            Dim objTimer As New Timer With {.Interval = 100}
            AddHandler objTimer.Tick,
                Sub()
                    For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If objForm.GetType().Name = "MessageBoxForm" Then
                            rcolMessages.Add(CStr(objForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objForm)))
                            If vAnswer <> DialogResult.None Then objForm.DialogResult = vAnswer
                            objForm.Close()
                        ElseIf TypeOf objForm Is Global.VALDEVEL.frmDisplayMessage Then
                            rcolMessages.Add(DirectCast(objForm, Global.VALDEVEL.frmDisplayMessage).strMessage)
                            objForm.Close()
                        End If
                    Next
                End Sub
            objTimer.Start()
            Try
                vAction()
            Finally
                objTimer.Stop()
            End Try
        End Sub

        ' Disposes the forms still open when a test ends, and vcolAlso (forms already closed); Mono's
        ' finalizer cannot dispose a form.
        Friend Sub DisposeOpenForms(Optional ByVal vcolAlso As IEnumerable(Of Form) = Nothing)
            For Each objForm As Form In Application.OpenForms.Cast(Of Form)().Concat(If(vcolAlso, Enumerable.Empty(Of Form)())).ToList()
                objForm.Dispose()
            Next
        End Sub

    End Module

End Namespace
