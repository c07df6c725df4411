Imports System.Reflection

''' <summary>
''' Drives the program's modal screens from a test: a WinForms timer answers message boxes and
''' runs the action registered for each screen type as the screen opens.
''' </summary>
Public Module UiHelper

    ''' <summary>
    ''' The text of every message box shown, in order.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Button texts to press on the next message boxes; "OK" or "Yes" once the queue is empty.
    ''' </summary>
    Public ReadOnly Answers As New Queue(Of String)

    Private ReadOnly m_Handlers As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private ReadOnly m_Seen As New HashSet(Of Form)
    Private ReadOnly m_Answered As New Dictionary(Of Form, String)
    Private WithEvents m_Timer As Timer

    Public Sub Reset()
        Messages.Clear()
        Answers.Clear()
        m_Handlers.Clear()
        m_Seen.Clear()
        m_Answered.Clear()
        If m_Timer Is Nothing Then
            m_Timer = New Timer With {.Interval = 50}
        End If
        m_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs the action once, on the next screen of type T that opens.
    ''' </summary>
    Public Sub OnForm(Of T As Form)(ByVal action As Action(Of T))
        m_Handlers.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) action(DirectCast(f, T))))
    End Sub

    ''' <summary>
    ''' Raises Click on any control, as a tap does (picture boxes have no PerformClick).
    ''' </summary>
    Public Sub Tap(ByVal ctl As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Lets the message loop run for the given time, as a person waiting would.
    ''' </summary>
    Public Sub Pump(ByVal intMilliseconds As Integer)
        Dim dtEnd As Date = Date.Now.AddMilliseconds(intMilliseconds)
        While Date.Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Pumps until the condition holds or the time runs out.
    ''' </summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal intMilliseconds As Integer = 5000) As Boolean
        Dim dtEnd As Date = Date.Now.AddMilliseconds(intMilliseconds)
        While Date.Now < dtEnd
            If condition() Then Return True
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return condition()
    End Function

    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If m_Seen.Contains(f) OrElse Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                If Not m_Answered.ContainsKey(f) Then
                    Dim fld As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                    Messages.Add(If(fld Is Nothing, f.Text, CStr(fld.GetValue(f))))
                    m_Answered(f) = If(Answers.Count > 0, Answers.Dequeue(), Nothing)
                End If
                Dim lstButtons As List(Of Button) = f.Controls.OfType(Of Button)().ToList()
                Dim btn As Button = lstButtons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = m_Answered(f))
                If btn Is Nothing Then btn = lstButtons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                If btn Is Nothing Then btn = lstButtons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = "OK")
                ' Posted, and again on each tick while the box stays open, so that a box that
                ' is not yet ready, or that a click opens in turn, is answered all the same.
                If btn IsNot Nothing Then f.BeginInvoke(New MethodInvoker(AddressOf btn.PerformClick))
                Continue For
            End If
            ' A screen's Load may pump messages (DoEvents); its action waits until Load is over.
            If New Diagnostics.StackTrace().GetFrames().Any(Function(fr) fr.GetMethod().Name = "OnLoad") Then Continue For
            For Each kv In m_Handlers.ToList()
                If kv.Key.IsInstanceOfType(f) Then
                    m_Seen.Add(f)
                    m_Handlers.Remove(kv)
                    ' Posted rather than run here, so that ticks go on answering the message boxes
                    ' and screens that the action opens.
                    Dim handler As Action(Of Form) = kv.Value
                    f.BeginInvoke(New MethodInvoker(Sub() handler.Invoke(f)))
                    Exit For
                End If
            Next
        Next
    End Sub

End Module
