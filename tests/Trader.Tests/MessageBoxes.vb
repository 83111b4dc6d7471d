Imports System.Reflection

' Answers the message boxes a job shows: a timer on the test's thread finds each open message
' box form, records its text and closes it with the given answer. An input box (a plain modal
' form, as Interaction.InputBox shows it) is accepted with the value it proposes.
Public Module MessageBoxes
    Public Function Answer(ByVal job As Action, Optional ByVal reply As DialogResult = DialogResult.OK) As List(Of String)
        Dim texts As New List(Of String)
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                        texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                        f.DialogResult = reply
                                    ElseIf f.GetType() Is GetType(Form) AndAlso f.Modal AndAlso f.Visible Then
                                        f.DialogResult = DialogResult.OK
                                    End If
                                Next
                            End Sub
        tm.Start()
        Try
            job()
        Finally
            tm.Stop()
            tm.Dispose()
        End Try
        Return texts
    End Function
End Module
