''' <summary>
''' Button that, on each click, sets state to 1 and adds one to counts before the base class raises
''' Click.
''' </summary>
Public Class ZeusButton
    Inherits Button
    Public state As Integer = 0
    Public counts As Integer = 0
    Public ButtonIDX As Integer = -1
    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        state = 1
        Try
            counts = counts + 1
        Catch
        End Try
        MyBase.OnClick(e)
    End Sub


End Class
