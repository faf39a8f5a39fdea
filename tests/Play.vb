Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the real Form1 as a player would: the form is built and shown as Main builds it, then
''' its own timer and input handlers are called by name, one tick or event at a time.
''' </summary>
Public Class Play
    Implements IDisposable

    Public ReadOnly Form As Form1
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Public Sub New()
        Form = New Form1
        Form.Show()
    End Sub

    Public Function GetF(ByVal name As String) As Object
        Return GetType(Form1).GetField(name, Flags).GetValue(Form)
    End Function

    Public Sub SetF(ByVal name As String, ByVal value As Object)
        GetType(Form1).GetField(name, Flags).SetValue(Form, value)
    End Sub

    Public Function Run(ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(Form1).GetMethod(name, Flags).Invoke(Form, args)
    End Function

    Public ReadOnly Property Mode As Form1.mode
        Get
            Return GetF("gameMode")
        End Get
    End Property

    'ClockMain's ticks: updateVars then render
    Public Sub Tick(Optional ByVal count As Integer = 1)
        For i As Integer = 1 To count
            Run("ClockMain_Tick", Nothing, EventArgs.Empty)
        Next
    End Sub

    'ticks until the mode is reached, at most limit of them
    Public Sub TickUntil(ByVal wanted As Form1.mode, Optional ByVal limit As Integer = 400)
        For i As Integer = 1 To limit
            If Mode = wanted Then Return
            Tick()
        Next
        Assert.Equal(wanted, Mode)
    End Sub

    Public Sub Key(ByVal k As Keys)
        Run("dalredor_KeyDown", Form, New KeyEventArgs(k))
        Run("dalredor_KeyUp", Form, New KeyEventArgs(k))
    End Sub

    Public Sub Type(ByVal c As Char)
        Run("dalredor_KeyPress", Form, New KeyPressEventArgs(c))
    End Sub

    Public Sub Click(ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Dim e As New MouseEventArgs(button, 1, x, y, 0)
        Run("dalredor_MouseMove", Form, New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
        Run("dalredor_MouseDown", Form, e)
        Run("dalredor_MouseUp", Form, e)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub
End Class
